' Maps one row, keyed by the message text number and language pair, onto private SqlTypes fields
' and moves it to and from SQL Server through stored procedures. Insert, Update, Delete, two
' single-column bulk deletes, SelectOne and SelectAll all follow the same path: build a SqlCommand
' from the current field values, open the inherited connection only when it is owned locally,
' otherwise join the connection provider's pending transaction, execute, check the @iErrorCode
' output, and wrap any failure in an exception tagged with the method name. SelectOne is the only
' method that copies a result row back into the fields. Callers set the key properties first, and
' the other properties too before Insert or Update, and then call the method.
Namespace DB
    ''' <summary>
    ''' The connection, the ownership flag, the connection provider, m_iErrorCode and
    ''' m_iRowsAffected used by every method come from clsDBInteractionBase, so every call here
    ''' reads and writes that shared state.
    ''' </summary>
    Public Class clsMeldungstexte
        Inherits clsDBInteractionBase

#Region "Private constants"

#End Region

#Region "Private Members"
        ''' <summary>
        ''' Required flag: its property setter rejects Null and every command that sends it marks
        ''' the parameter as non-nullable, unlike the two date fields and two int fields below,
        ''' which may hold Null to mean SQL NULL.
        ''' </summary>
        Private m_bAktiv As SqlTypes.SqlBoolean
        ''' <summary>
        ''' Nullable. SelectOne sets it to SqlDateTime.Null when the column holds DBNull.
        ''' </summary>
        Private m_daMutiert_am As SqlTypes.SqlDateTime
        Private m_daErstellt_am As SqlTypes.SqlDateTime
        Private m_iMutierer As SqlTypes.SqlInt32
        Private m_iMandantnr As SqlTypes.SqlInt32
        ''' <summary>
        ''' Second half of the row key together with m_iMeldungstextnr. Delete, SelectOne and Update
        ''' all send both values, and DeleteAllWspracheLogic sends this one alone.
        ''' </summary>
        Private m_iSprache As SqlTypes.SqlInt32
        ''' <summary>
        ''' First half of the row key. Its setter refuses Null, so after one assignment through the
        ''' property it always holds a value.
        ''' </summary>
        Private m_iMeldungstextnr As SqlTypes.SqlInt32
        Private m_sBeschreibung As SqlTypes.SqlString
        Private m_sInhalt As SqlTypes.SqlString
#End Region

#Region "Constructor"

#End Region

#Region "Public Enums / Const"

#End Region

#Region "Private Methods"

#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Sends all nine fields plus an output error code to pr_meldungstexte_Insert. It returns
        ''' True on success and never returns False: every failure, including a non-zero error code,
        ''' reaches the caller as an exception.
        ''' </summary>
        Public Overrides Function Insert() As Boolean

            ' A fresh command on each call. Only the shared connection outlives it, and Finally
            ' disposes the command.
            Dim scmCommand As New SqlClient.SqlCommand

            scmCommand.CommandText = "dbo.[pr_meldungstexte_Insert]"
            scmCommand.CommandType = System.Data.CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                ' The SqlParameter arguments are name, type, size, direction, isNullable,
                ' precision, scale, source column, row version and value. The key columns and
                ' @baktiv are the ones marked non-nullable, matching the property setters that
                ' refuse Null.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imeldungstextnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMeldungstextnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iSprache))
                ' With an explicit VarChar size, a longer string is sent only up to that size. For
                ' example, a 1100-character text reaches the procedure as its first 1024
                ' characters.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sinhalt", System.Data.SqlDbType.VarChar, 1024, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_sInhalt))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", System.Data.SqlDbType.VarChar, 255, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@baktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Proposed, m_bAktiv))
                ' A SqlDateTime.Null field is sent as SQL NULL, so a new row can be inserted with
                ' no dates set.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMandantnr))
                ' Output direction: the current m_iErrorCode passed here is only a starting value,
                ' and the procedure's own code is read back after execution.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' A locally created connection is opened here and closed in Finally. A
                ' provider-supplied connection is expected to be open already. When the provider
                ' has a transaction pending, the command must be bound to it, because SqlClient
                ' refuses to execute a command without its Transaction on a connection that has an
                ' active transaction.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The row count is stored in the inherited field for the caller. It is not checked
                ' here, so a statement that touches zero rows still returns True when the error
                ' code is 0.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()

                ' Output parameter values are only available after execution completes, so this
                ' read must stay after ExecuteNonQuery.
                Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

                ' Any code other than 0 becomes an exception. For example, a code of 3 produces
                ' "...reported the ErrorCode: 3", which the Catch below wraps again.
                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch ex As Exception
                ' Wraps every exception, whether from SqlClient, from the cast or from the error
                ' code check, so callers see the method tag and can find the cause in
                ' InnerException.
                Throw New Exception("clsMeldungstexte::Insert::Error occured.", ex)
            Finally
                ' Only a connection this object owns is closed. A provider's connection stays open
                ' so that later commands in its transaction can use it.
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try

        End Function 'Insert

        ''' <summary>
        ''' Identical to Insert except for the procedure name and the message texts. The two key
        ''' fields travel with the new values, so both must be set before calling, along with every
        ''' column that should keep its content.
        ''' </summary>
        Public Overrides Function Update() As Boolean

            ' Same per-call command lifetime as Insert.
            Dim scmCommand As New SqlClient.SqlCommand

            scmCommand.CommandText = "dbo.[pr_meldungstexte_Update]"
            scmCommand.CommandType = System.Data.CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                ' The key pair goes first, followed by the seven data columns, in the same order
                ' and with the same sizes as Insert.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imeldungstextnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMeldungstextnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iSprache))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sinhalt", System.Data.SqlDbType.VarChar, 1024, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_sInhalt))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", System.Data.SqlDbType.VarChar, 255, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@baktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, 0, 0, "", System.Data.DataRowVersion.Proposed, m_bAktiv))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, 0, 0, "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMandantnr))
                ' Output error code, read back after execution just as in Insert.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same connection rule as Insert: open when owned, otherwise bind to the pending
                ' transaction.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' m_iRowsAffected is left for the caller. A key that matches no row is not
                ' reported as an error here.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()

                Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

                ' A non-zero code from pr_meldungstexte_Update is turned into an exception and
                ' then wrapped by the Catch.
                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch ex As Exception
                Throw New Exception("clsMeldungstexte::Update::Error occured.", ex)
            Finally
                ' Closes only an owned connection, then releases the command.
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try

        End Function 'Update

        ''' <summary>
        ''' Sends only the two key fields. The data fields are neither sent nor cleared, so the
        ''' object still holds the deleted row's values afterwards.
        ''' </summary>
        Public Overrides Function Delete() As Boolean

            Dim scmCommand As New SqlClient.SqlCommand

            scmCommand.CommandText = "dbo.[pr_meldungstexte_Delete]"
            scmCommand.CommandType = System.Data.CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                ' Both halves of the key are required. Deleting by one column alone is what the
                ' two DeleteAll methods below are for.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imeldungstextnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMeldungstextnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iSprache))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same connection and transaction handling as the other write methods.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Rows affected are recorded, but zero rows still counts as success when the error
                ' code is 0.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()

                Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

                ' Any non-zero error code becomes an exception, which the Catch wraps again.
                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch ex As Exception
                Throw New Exception("clsMeldungstexte::Delete::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try

        End Function 'Delete

        ''' <summary>
        ''' Calls pr_meldungstexte_DeleteAllWmeldungstextnrLogic with only m_iMeldungstextnr, so the
        ''' call is scoped by that one column and not by the language.
        ''' </summary>
        Public Function DeleteAllWmeldungstextnrLogic() As Boolean

            Dim scmCommand As New SqlClient.SqlCommand

            ' The procedure name must match the database object exactly, including the schema and
            ' brackets.
            scmCommand.CommandText = "dbo.[pr_meldungstexte_DeleteAllWmeldungstextnrLogic]"
            scmCommand.CommandType = System.Data.CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                ' Only the text number is sent; m_iSprache plays no part in this call.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imeldungstextnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMeldungstextnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same connection ownership and transaction binding as Insert.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The count of affected rows lands in the inherited field and is not checked here.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()

                m_iMeldungstextnr = scmCommand.Parameters("@imeldungstextnr").Value

                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_DeleteAllWmeldungstextnrLogic' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch ex As Exception
                ' Wraps any failure with this method's tag.
                Throw New Exception("clsMeldungstexte::DeleteAllWmeldungstextnrLogic::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try

        End Function 'DeleteAllWmeldungstextnrLogic

        ''' <summary>
        ''' Calls pr_meldungstexte_DeleteAllWspracheLogic with only m_iSprache, so the call is
        ''' scoped by the language column alone, whatever m_iMeldungstextnr holds.
        ''' </summary>
        Public Function DeleteAllWspracheLogic() As Boolean

            Dim scmCommand As New SqlClient.SqlCommand

            scmCommand.CommandText = "dbo.[pr_meldungstexte_DeleteAllWspracheLogic]"
            scmCommand.CommandType = System.Data.CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                ' Only the language value is sent.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iSprache))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same connection ownership and transaction binding as the other methods.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Affected rows are stored for the caller.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()

                m_iSprache = scmCommand.Parameters("@isprache").Value

                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_DeleteAllWspracheLogic' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch ex As Exception
                ' Wraps any failure with this method's tag.
                Throw New Exception("clsMeldungstexte::DeleteAllWspracheLogic::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try

        End Function 'DeleteAllWspracheLogic

        ''' <summary>
        ''' Reads the row matching the key pair into a DataTable named "meldungstexte". It also
        ''' copies the first row, if there is one, into the fields, so a later Update or Delete
        ''' works on what was loaded.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable

            Dim scmCommand As New SqlClient.SqlCommand
            scmCommand.CommandText = "dbo.[pr_meldungstexte_SelectOne]"
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim dt_meldungstexte As New DataTable("meldungstexte")
            ' The adapter runs scmCommand as its select command. Because the connection is
            ' assigned afterwards, it must be set before Fill.
            Dim sdaCommand As New SqlClient.SqlDataAdapter(scmCommand)
            scmCommand.Connection = m_scoMainConnection

            Try
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@imeldungstextnr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iMeldungstextnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iSprache))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' A locally owned connection is opened before Fill, and Finally closes it. A
                ' shared connection is bound to the provider's pending transaction, if there is
                ' one.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill reads and closes the result set. Only after that is the output parameter
                ' available, which is why the error code is read after this line.
                sdaCommand.Fill(dt_meldungstexte)

                Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

                ' A non-zero error code throws even if rows were returned, and the table is then
                ' discarded.
                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                ' An empty result leaves every field unchanged and returns an empty table. For
                ' example, looking up a key pair that does not exist returns zero rows, and the
                ' fields keep their earlier values.
                If dt_meldungstexte.Rows.Count > 0 Then
                    ' The key, language and aktiv columns are converted without a DBNull check. A
                    ' DBNull in any of them raises InvalidCastException, which the Catch wraps.
                    m_iMeldungstextnr = CInt(dt_meldungstexte.Rows(0).Item("meldungstextnr"))
                    m_iSprache = CInt(dt_meldungstexte.Rows(0).Item("sprache"))
                    ' DBNull is mapped to the SqlTypes Null of each nullable column, so callers
                    ' can test IsNull instead of DBNull.
                    If dt_meldungstexte.Rows(0).Item("inhalt") Is System.DBNull.Value Then
                        m_sInhalt = SqlTypes.SqlString.Null
                    Else
                        m_sInhalt = CStr(dt_meldungstexte.Rows(0).Item("inhalt"))
                    End If
                    If dt_meldungstexte.Rows(0).Item("Beschreibung") Is System.DBNull.Value Then
                        m_sBeschreibung = SqlTypes.SqlString.Null
                    Else
                        m_sBeschreibung = CStr(dt_meldungstexte.Rows(0).Item("Beschreibung"))
                    End If
                    ' CBool accepts the bit column's Boolean value directly.
                    m_bAktiv = CBool(dt_meldungstexte.Rows(0).Item("aktiv"))
                    If dt_meldungstexte.Rows(0).Item("erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = SqlTypes.SqlDateTime.Null
                    Else
                        ' CDate turns the column value into a Date, which converts implicitly to
                        ' SqlDateTime.
                        m_daErstellt_am = CDate(dt_meldungstexte.Rows(0).Item("erstellt_am"))
                    End If
                    If dt_meldungstexte.Rows(0).Item("mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = SqlTypes.SqlDateTime.Null
                    Else
                        m_daMutiert_am = CDate(dt_meldungstexte.Rows(0).Item("mutiert_am"))
                    End If
                    ' The two nullable int columns follow the same DBNull-to-Null pattern as the
                    ' strings and dates.
                    If dt_meldungstexte.Rows(0).Item("mutierer") Is System.DBNull.Value Then
                        m_iMutierer = SqlTypes.SqlInt32.Null
                    Else
                        m_iMutierer = CInt(dt_meldungstexte.Rows(0).Item("mutierer"))
                    End If
                    If dt_meldungstexte.Rows(0).Item("mandantnr") Is System.DBNull.Value Then
                        m_iMandantnr = SqlTypes.SqlInt32.Null
                    Else
                        m_iMandantnr = CInt(dt_meldungstexte.Rows(0).Item("mandantnr"))
                    End If
                End If

                ' The table is returned even when it is empty, so callers should check Rows.Count
                ' rather than expect Nothing.
                Return dt_meldungstexte
            Catch ex As Exception
                Throw New Exception("clsMeldungstexte::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
                ' The adapter is disposed as well, since it was created for this call alone.
                sdaCommand.Dispose()
            End Try

        End Function 'SelectOne

        ''' <summary>
        ''' Reads every row through pr_meldungstexte_SelectAll. No key is sent and the fields are
        ''' never touched, so the object's loaded row stays as it was.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable

            Dim scmCommand As New SqlClient.SqlCommand
            scmCommand.CommandText = "dbo.[pr_meldungstexte_SelectAll]"
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim dt_meldungstexte As New DataTable("meldungstexte")
            Dim sdaCommand As New SqlClient.SqlDataAdapter(scmCommand)
            scmCommand.Connection = m_scoMainConnection

            Try
                ' The error code is the only parameter, so the procedure receives no filter from
                ' this object.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same connection ownership and transaction binding as SelectOne.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill must complete before the output parameter below can be read.
                sdaCommand.Fill(dt_meldungstexte)

                Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

                ' A non-zero code discards the filled table and throws.
                If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_meldungstexte_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return dt_meldungstexte
            Catch ex As Exception
                Throw New Exception("clsMeldungstexte::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                scmCommand.Dispose()
                ' Disposes the per-call adapter along with the command.
                sdaCommand.Dispose()
            End Try

        End Function 'SelectAll

#End Region

#Region "Properties"
        ''' <summary>
        ''' Half of the row key. The setter rejects Null with ArgumentOutOfRangeException, so this
        ''' value cannot be left Null by assignment.
        ''' </summary>
        Public Property iMeldungstextnr() As SqlTypes.SqlInt32
            Get
                Return m_iMeldungstextnr
            End Get
            Set(ByVal Value As SqlTypes.SqlInt32)
                ' Checking IsNull in the setter enforces the non-nullable marking that every
                ' command gives @imeldungstextnr.
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("iMeldungstextnr", "iMeldungstextnr can't be NULL")
                Else
                    m_iMeldungstextnr = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Other half of the row key. Null is rejected for the same reason as iMeldungstextnr.
        ''' </summary>
        Public Property iSprache() As SqlTypes.SqlInt32
            Get
                Return m_iSprache
            End Get
            Set(ByVal Value As SqlTypes.SqlInt32)
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("iSprache", "iSprache can't be NULL")
                Else
                    m_iSprache = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Null is accepted here and sent as SQL NULL by Insert and Update.
        ''' </summary>
        Public Property sInhalt() As SqlTypes.SqlString
            Get
                Return m_sInhalt
            End Get
            Set(ByVal Value As SqlTypes.SqlString)
                m_sInhalt = Value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Null. Longer values are cut at 255 characters when they are sent.
        ''' </summary>
        Public Property sBeschreibung() As SqlTypes.SqlString
            Get
                Return m_sBeschreibung
            End Get
            Set(ByVal Value As SqlTypes.SqlString)
                m_sBeschreibung = Value
            End Set
        End Property

        Public Property bAktiv() As SqlTypes.SqlBoolean
            Get
                Return m_bAktiv
            End Get
            Set(ByVal Value As SqlTypes.SqlBoolean)
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("bAktiv", "bAktiv can't be NULL")
                Else
                    m_bAktiv = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Accepts Null, which Insert and Update send as SQL NULL. Nothing here fills the value
        ''' automatically, so the caller supplies it.
        ''' </summary>
        Public Property daErstellt_am() As SqlTypes.SqlDateTime
            Get
                Return m_daErstellt_am
            End Get
            Set(ByVal Value As SqlTypes.SqlDateTime)
                m_daErstellt_am = Value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Null. The caller supplies the value before Update, because this code does not
        ''' set it.
        ''' </summary>
        Public Property daMutiert_am() As SqlTypes.SqlDateTime
            Get
                Return m_daMutiert_am
            End Get
            Set(ByVal Value As SqlTypes.SqlDateTime)
                m_daMutiert_am = Value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Null.
        ''' </summary>
        Public Property iMutierer() As SqlTypes.SqlInt32
            Get
                Return m_iMutierer
            End Get
            Set(ByVal Value As SqlTypes.SqlInt32)
                m_iMutierer = Value
            End Set
        End Property

        Public Property iMandantnr() As SqlTypes.SqlInt32
            Get
                Return m_iMandantnr
            End Get
            Set(ByVal Value As SqlTypes.SqlInt32)
                m_iMandantnr = Value
            End Set
        End Property
#End Region

    End Class 'clsMeldungstexte
End Namespace
