' Maps one row of the Verantwortung table onto typed SQL fields and moves it to and from the
' database through five stored procedures: insert, update, delete, select-one and select-all.
' Insert, Update and Delete send the fields to a procedure, and SelectOne reads the row back into
' them, so a caller sets iVerantwortungNr (and the other properties for writes) before calling a
' method. Each method builds its own SqlCommand on the inherited main connection. It opens and
' closes that connection only when the object created it itself; otherwise it joins the provider's
' pending transaction. Every procedure returns an @iErrorCode output parameter, and any nonzero
' value is turned into an exception.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Namespace DB

    ''' <summary>
    ''' Fills the CRUD methods of clsDBInteractionBase for this table; the connection, provider,
    ''' error code and row count fields it uses are inherited rather than declared here.
    ''' </summary>
    Public Class clsVerantwortung
        Inherits clsDBInteractionBase

#Region " Member Variables "

        ''' <summary>
        ''' The fields are Sql* types rather than plain .NET types, so each can carry a database
        ''' NULL and be passed straight into a SqlParameter.
        ''' </summary>
        Private m_bAktiv As SqlBoolean
        Private m_daMutiert_am As SqlDateTime
        Private m_daErstellt_am As SqlDateTime
        Private m_iMutierer As SqlInt32
        ''' <summary>
        ''' Primary key of the record; it is sent as the only input by Delete and SelectOne, and the
        ''' property setter refuses NULL for it.
        ''' </summary>
        Private m_iVerantwortungNr As SqlInt32
        Private m_sEMail As SqlString
        Private m_sVorname As SqlString
        Private m_sName As SqlString

#End Region

#Region " Constructors "


#End Region

#Region " Public Methods "

#Region " Insert "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Insert this record to the underlying table.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overrides Function Insert() As Boolean
            ' A fresh command is built on every call and disposed in Finally, so no parameter
            ' state carries over between calls.
            Dim cmdToExecute As SqlCommand = New SqlCommand

            cmdToExecute.CommandText = "dbo.[pr_Verantwortung_Insert]"
            cmdToExecute.CommandType = CommandType.StoredProcedure
            ' The command is bound to the shared main connection before the Try, so the Finally
            ' block can always close it when it is locally owned.
            cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Fill all the parameters
                cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
                ' The SqlParameter arguments are name, type, size, direction, isNullable,
                ' precision, scale, source column, row version and value; the key is the only
                ' parameter marked non-nullable, and the sizes (50 for the name, 255 for the first
                ' name and e-mail) must agree with the procedure's declared lengths.
                cmdToExecute.Parameters.Add(New SqlParameter("@sName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
                cmdToExecute.Parameters.Add(New SqlParameter("@sVorname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
                cmdToExecute.Parameters.Add(New SqlParameter("@sEMail", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sEMail))
                cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                ' @iErrorCode is an Output parameter; the current m_iErrorCode value is only its
                ' initial value and is replaced after execution.
                cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Execute the query

                ' If we have an own connection, then open it
                If m_bMainConnectionIsCreatedLocal = True Then
                    ' Opened only when this object created the connection itself; a
                    ' provider-supplied connection is left as the provider holds it.
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        ' Without this assignment a command on a connection with an open
                        ' transaction would not run inside that transaction, so the insert must
                        ' join the provider's current one.
                        cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The affected row count is stored in the inherited field for callers to inspect;
                ' the method itself does not check it, so zero rows still counts as success.
                m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

                ' The output value is read only after execution, when SQL Server has filled it in.
                m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

                ' For example, a procedure that returns 5 produces "Stored Procedure
                ' 'pr_Verantwortung_Insert' reported the ErrorCode: 5", which the Catch below
                ' wraps again.
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Verantwortung_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                ' True is returned only on success; every failure leaves through an exception, so
                ' callers never see False from this method.
                Return True

            Catch ex As Exception
                ' Every failure is wrapped here, including the error-code exception thrown above,
                ' so the procedure's message is found in InnerException.
                Throw New Exception("clsVerantwortung::Insert::Error occured.", ex)
            Finally
                ' If we have our own connection, then close it
                If m_bMainConnectionIsCreatedLocal = True Then
                    ' Closing happens in Finally so a locally owned connection is released on both
                    ' success and failure; a provider connection stays open for its owner.
                    m_scoMainConnection.Close()
                End If
                cmdToExecute.Dispose()
            End Try

        End Function

#End Region

#Region " Update "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Update this record to the underlying table.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overrides Function Update() As Boolean
            ' Runs pr_Verantwortung_Update with the same parameter set as Insert, so all eight
            ' fields are written back, including NULL fields; a caller should load the row with
            ' SelectOne first if it wants to change only some columns.
            Dim cmdToExecute As SqlCommand = New SqlCommand

            ' Same connection, transaction and error-code handling as Insert; only the procedure
            ' name and the wrapped message differ.
            cmdToExecute.CommandText = "dbo.[pr_Verantwortung_Update]"
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Fill all the parameters
                cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
                cmdToExecute.Parameters.Add(New SqlParameter("@sName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
                cmdToExecute.Parameters.Add(New SqlParameter("@sVorname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
                cmdToExecute.Parameters.Add(New SqlParameter("@sEMail", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sEMail))
                cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Execute the query

                ' If we have an own connection, then open it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Zero affected rows, for example when no row has this key, is not treated as an
                ' error here; only a nonzero @iErrorCode fails the call.
                m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

                m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Verantwortung_Update' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                Return True

            Catch ex As Exception
                Throw New Exception("clsVerantwortung::Update::Error occured.", ex)
            Finally
                ' If we have our own connection, then close it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                cmdToExecute.Dispose()
            End Try

        End Function

#End Region

#Region " Delete "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Delete this record from the underlying table.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overrides Function Delete() As Boolean
            ' Removes the row identified by iVerantwortungNr alone; none of the other fields are
            ' sent, and the object's fields keep their values after the delete.
            Dim cmdToExecute As SqlCommand = New SqlCommand

            cmdToExecute.CommandText = "dbo.[pr_Verantwortung_Delete]"
            cmdToExecute.CommandType = CommandType.StoredProcedure
            cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Fill all the parameters
                cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
                ' Apart from the key, only the error-code output is bound, matching the
                ' two-parameter signature this procedure is called with.
                cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Execute the query

                ' If we have an own connection, then open it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' As in Update, a missing key still succeeds unless the procedure reports a
                ' nonzero error code.
                m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

                m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Verantwortung_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                Return True

            Catch ex As Exception
                Throw New Exception("clsVerantwortung::Delete::Error occured.", ex)
            Finally
                ' If we have our own connection, then close it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                cmdToExecute.Dispose()
            End Try

        End Function

#End Region

#Region " SelectOne "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Select one record from the DB.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overrides Function SelectOne() As DataTable
            ' Loads the row with the current iVerantwortungNr, copies its columns into the fields,
            ' and also returns the raw table to the caller.
            Dim cmdToExecute As SqlCommand = New SqlCommand

            cmdToExecute.CommandText = "dbo.[pr_Verantwortung_SelectOne]"
            cmdToExecute.CommandType = CommandType.StoredProcedure
            ' The table is named "Verantwortung" so callers receive a named DataTable whatever the
            ' procedure returns.
            Dim theResult As DataTable = New DataTable("Verantwortung")
            ' The adapter wraps the same command, so the parameters and transaction set below
            ' apply to its Fill call.
            Dim adptToFillWith As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
            cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Fill all the parameters
                cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
                cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Execute the query

                ' If we have an own connection, then open it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill runs the procedure and reads all rows; the output parameter is read after
                ' this because it only becomes available once the result rows have been consumed.
                adptToFillWith.Fill(theResult)

                ' The error code is checked before any field is touched, so a failed select leaves
                ' the object's fields unchanged.
                m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Verantwortung_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                ' Fill member variables with values
                If theResult.Rows.Count > 0 Then
                    ' Only the first row is used. The key is converted without a DBNull test,
                    ' while every other column below maps DBNull to the matching Sql*.Null.
                    m_iVerantwortungNr = CType(theResult.Rows(0)("VerantwortungNr"), Integer)
                    ' Each nullable column follows the same pattern: DBNull becomes the typed Null
                    ' value, and anything else is cast and implicitly widened to the Sql* type.
                    If theResult.Rows(0)("Name") Is System.DBNull.Value Then
                        m_sName = SqlString.Null
                    Else
                        m_sName = CType(theResult.Rows(0)("Name"), String)
                    End If
                    If theResult.Rows(0)("Vorname") Is System.DBNull.Value Then
                        m_sVorname = SqlString.Null
                    Else
                        m_sVorname = CType(theResult.Rows(0)("Vorname"), String)
                    End If
                    If theResult.Rows(0)("EMail") Is System.DBNull.Value Then
                        m_sEMail = SqlString.Null
                    Else
                        m_sEMail = CType(theResult.Rows(0)("EMail"), String)
                    End If
                    If theResult.Rows(0)("Aktiv") Is System.DBNull.Value Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        ' A bit column arrives as Boolean and widens to SqlBoolean; NULL stays
                        ' distinct from False.
                        m_bAktiv = CType(theResult.Rows(0)("Aktiv"), Boolean)
                    End If
                    If theResult.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        ' The Date value widens to SqlDateTime, whose range is narrower than .NET
                        ' Date, but a value read from a datetime column always fits.
                        m_daErstellt_am = CType(theResult.Rows(0)("Erstellt_am"), Date)
                    End If
                    If theResult.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = CType(theResult.Rows(0)("Mutiert_am"), Date)
                    End If
                    If theResult.Rows(0)("Mutierer") Is System.DBNull.Value Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        m_iMutierer = CType(theResult.Rows(0)("Mutierer"), Integer)
                    End If
                End If


                ' When no row matches, the fields keep their previous values and an empty table is
                ' returned, so callers should test Rows.Count rather than rely on the fields.
                Return theResult

            Catch ex As Exception
                ' Also wraps casting failures from the column reads above, for example a missing
                ' column name in the result set.
                Throw New Exception("clsVerantwortung::SelectOne::Error occured.", ex)
            Finally
                ' If we have our own connection, then close it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                cmdToExecute.Dispose()
                ' The adapter is disposed alongside the command because it was created for this
                ' call only.
                adptToFillWith.Dispose()
            End Try

        End Function

#End Region

#Region " SelectAll "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Select all records from the DB.
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overrides Function SelectAll() As DataTable
            ' Returns every row as a DataTable without touching any field, so the object's current
            ' record is unaffected.
            Dim cmdToExecute As SqlCommand = New SqlCommand

            cmdToExecute.CommandText = "dbo.[pr_Verantwortung_SelectAll]"
            cmdToExecute.CommandType = CommandType.StoredProcedure
            Dim theResult As DataTable = New DataTable("Verantwortung")
            Dim adptToFillWith As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
            cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Fill all the parameters
                cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Execute the query

                ' If we have an own connection, then open it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' All rows are buffered into memory at once; an empty table, not Nothing, is
                ' returned when the table has no rows.
                adptToFillWith.Fill(theResult)

                m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Verantwortung_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                ' The error code has been checked first, so a returned table always comes with
                ' @iErrorCode equal to 0.
                Return theResult

            Catch ex As Exception
                Throw New Exception("clsVerantwortung::SelectAll::Error occured.", ex)
            Finally
                ' If we have our own connection, then close it
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                cmdToExecute.Dispose()
                adptToFillWith.Dispose()
            End Try

        End Function

#End Region


#End Region

#Region " Public Properties "

        ''' <summary>
        ''' The key used by Update, Delete and SelectOne to locate the row.
        ''' </summary>
        Public Property iVerantwortungNr() As SqlInt32
            Get
                Return m_iVerantwortungNr
            End Get
            Set(ByVal Value As SqlInt32)
                ' NULL is rejected here because the key parameter is declared non-nullable in
                ' every command; a default, never-set SqlInt32 is also NULL, so the key must be
                ' assigned before use.
                If Value.IsNull = True Then
                    Throw New ArgumentOutOfRangeException("iVerantwortungNr", "iVerantwortungNr can't be NULL")
                Else
                    m_iVerantwortungNr = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Setters for the data columns accept NULL without checks; length limits such as 50
        ''' characters for the name are not enforced here and only apply when the value reaches the
        ''' database.
        ''' </summary>
        Public Property sName() As SqlString
            Get
                Return m_sName
            End Get
            Set(ByVal Value As SqlString)
                m_sName = Value
            End Set
        End Property

        Public Property sVorname() As SqlString
            Get
                Return m_sVorname
            End Get
            Set(ByVal Value As SqlString)
                m_sVorname = Value
            End Set
        End Property

        Public Property sEMail() As SqlString
            Get
                Return m_sEMail
            End Get
            Set(ByVal Value As SqlString)
                m_sEMail = Value
            End Set
        End Property

        ''' <summary>
        ''' SqlBoolean lets the flag hold three states: True, False and NULL, matching the nullable
        ''' bit parameter.
        ''' </summary>
        Public Property bAktiv() As SqlBoolean
            Get
                Return m_bAktiv
            End Get
            Set(ByVal Value As SqlBoolean)
                m_bAktiv = Value
            End Set
        End Property

        ''' <summary>
        ''' Sent as given to Insert and Update; nothing in this class sets the creation or change
        ''' timestamps automatically.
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
        ''' Passed as a nullable int to Insert and Update and refilled by SelectOne from the
        ''' Mutierer column.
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
