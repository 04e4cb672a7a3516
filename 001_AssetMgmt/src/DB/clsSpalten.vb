' Reads and writes spalten records through five stored procedures, moving data between them and a
' set of private Sql-typed fields. Insert and Update send all fields out as parameters. SelectOne
' fetches a record by the key field and copies it back into the fields, and SelectAll returns the
' procedure's result as a DataTable without touching them. Each method builds a SqlCommand, adds
' an output @iErrorCode, chooses how to use the connection inherited from the base class, runs the
' procedure, and turns a nonzero code into an exception. Callers set iEintragnr before Delete or
' SelectOne, and the other properties before Insert or Update, because each call reads the fields
' as they stand at that moment.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace db
''' <summary>
''' The connection, its provider, the ownership flag, m_iErrorCode and m_iRowsAffected are used here
''' but inherited from clsDBInteractionBase, not declared in this class.
''' </summary>
Public Class clsSpalten
    Inherits DB.clsDBInteractionBase


#Region "Variables"
    ''' <summary>
    ''' Every field starts in its Null state, since a default Sql-type structure is Null, so any
    ''' field never set or loaded goes to the procedures as database NULL.
    ''' </summary>
    Private m_bReadonly As SqlBoolean
    Private m_bAlsHacken As SqlBoolean
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iMandantnr As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iReihenfolge As SqlInt32
    ''' <summary>
    ''' Key passed to Insert, Update, Delete and SelectOne. Its setter refuses Null, but the field
    ''' itself stays Null until it is set or loaded.
    ''' </summary>
    Private m_iEintragnr As SqlInt32
    Private m_iBreite As SqlInt32
    Private m_sTabelle As SqlString
    Private m_sNumberFormat As SqlString
    Private m_sTiptext As SqlString
    Private m_sSpalte As SqlString
    Private m_sTabellenspalte As SqlString
#End Region


    ''' <summary>
    ''' Sends every field, including the caller-supplied key, and returns True only when the
    ''' procedure reports code 0. Every other outcome throws, so the method never returns False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        ' The procedure is run by name with CommandType.StoredProcedure, so parameter names must
        ' match the procedure's own declarations.
        cmdToExecute.CommandText = "dbo.[pr_spalten_Insert]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' After the name, the arguments are type, size, direction, nullable flag, precision,
            ' scale, source column, row version and value. The source column and row version only
            ' matter to a DataAdapter update.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@ieintragnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iEintragnr))

            ' VarChar parameters have size 255, so a longer string is cut to 255 characters when
            ' sent rather than rejected.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stabelle", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTabelle))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stabellenspalte", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTabellenspalte))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@sspalte", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sSpalte))

            ' The Bit parameters and the key are flagged non-nullable, and their setters refuse
            ' Null. A field that was never set still goes out as NULL.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@bReadonly", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bReadonly))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@balsHacken", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bAlsHacken))

            ' A Null iBreite or iReihenfolge is sent as database NULL, because SqlClient maps a
            ' Null Sql-type value to NULL.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iBreite", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iBreite))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iReihenfolge", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iReihenfolge))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stiptext", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTiptext))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@baktiv", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))

            ' The date fields are sent exactly as they were set, so any creation or change
            ' timestamp has to be assigned by the caller first.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@imutierer", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@imandantnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iMandantnr))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@sNumberFormat", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sNumberFormat))

            ' Output only: the current m_iErrorCode is the parameter's initial value but is not
            ' sent. The procedure's value is read back after execution.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                ParameterDirection.Output, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            ' A connection this object created is opened here and closed in Finally. A provider's
            ' connection is used in whatever state it is in, so it must already be open for
            ' ExecuteNonQuery.
            If m_bMainConnectionIsCreatedLocal Then

                m_scoMainConnection.Open()

            Else

                If m_cpMainConnectionProvider.bIsTransactionPending Then

                    ' Enlists the command in the provider's pending transaction. SqlClient refuses
                    ' to run a command without it on a connection that has an open local
                    ' transaction.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                End If

            End If

            ' Output parameters are filled once ExecuteNonQuery returns, which is why the error
            ' code can only be read after this step.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            ' The value comes back as SqlInt32 because the parameter was created with a SqlInt32.
            ' If the procedure leaves it NULL, the CInt conversion throws and the call fails
            ' through the Catch.
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters.Item("@iErrorCode").Value, SqlInt32)))

            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                ' For example, a returned code of 3 produces "...reported the ErrorCode: 3", and
                ' the Catch below then wraps it.
                Throw New Exception("Stored Procedure 'pr_spalten_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

        Catch ex As Exception
            ' Catches everything thrown above, including the error-code exception. Callers
            ' therefore always get this wrapper, with the real cause in InnerException.
            Throw New Exception("clsSpalten::Insert::Error occured.", ex)
        Finally
            ' Runs on success and on failure, so a connection this object owns is closed either
            ' way. A provider's connection is left as it is.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same fifteen input parameters and the same flow as Insert. Every field is sent, so calling
    ''' SelectOne first keeps unchanged fields at their loaded values instead of Null.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_spalten_Update]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' The key is sent like any other field here. A Null key reaches the procedure as NULL,
            ' because the setter check does not cover an unset field.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@ieintragnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iEintragnr))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stabelle", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTabelle))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stabellenspalte", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTabellenspalte))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@sspalte", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sSpalte))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@bReadonly", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bReadonly))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@balsHacken", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bAlsHacken))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iBreite", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iBreite))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iReihenfolge", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iReihenfolge))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@stiptext", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sTiptext))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@baktiv", SqlDbType.Bit, 1, _
                ParameterDirection.Input, False, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@imutierer", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@imandantnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iMandantnr))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@sNumberFormat", SqlDbType.VarChar, 255, _
                ParameterDirection.Input, True, CType(0, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_sNumberFormat))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                ParameterDirection.Output, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then

                m_scoMainConnection.Open()

            Else

                If m_cpMainConnectionProvider.bIsTransactionPending Then

                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                End If

            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters.Item("@iErrorCode").Value, SqlInt32)))

            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_spalten_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsSpalten::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Needs only the key. The other fields are not sent and remain in memory afterwards. If the
    ''' procedure affects 0 rows but reports code 0, the method still returns True, and the 0 is
    ''' kept in m_iRowsAffected.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_spalten_Delete]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' Reads m_iEintragnr at this moment, so the key must be set or loaded before the call.
            cmdToExecute.Parameters.Add( _
                New SqlParameter("@ieintragnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iEintragnr))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                ParameterDirection.Output, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then

                m_scoMainConnection.Open()

            Else

                If m_cpMainConnectionProvider.bIsTransactionPending Then

                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                End If

            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters.Item("@iErrorCode").Value, SqlInt32)))

            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_spalten_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsSpalten::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fetches by the key, overwrites every field from the first returned row, and also returns the
    ''' table. If no row comes back, the fields keep their earlier values and the table is empty, so
    ''' check Rows.Count rather than the fields to detect a miss.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_spalten_SelectOne]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' The returned table is named spalten, and its columns come from the procedure's result
        ' set.
        Dim catReturnValue As DataTable = New DataTable("spalten")
        ' The adapter wraps the command before the connection and parameters are set. It reads
        ' them only when Fill runs, so this order works.
        Dim sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)


        cmdToExecute.Connection = m_scoMainConnection

        Try

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@ieintragnr", SqlDbType.Int, 4, _
                ParameterDirection.Input, False, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iEintragnr))

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                ParameterDirection.Output, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then

                m_scoMainConnection.Open()

            Else

                If m_cpMainConnectionProvider.bIsTransactionPending Then

                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                End If

            End If

            ' Fill opens a closed connection itself and closes it again, so a provider connection
            ' that is closed still works here. Output values are readable once Fill has consumed
            ' the results.
            sdaDataAdapter.Fill(catReturnValue)

            ' Checked only after Fill, so on a nonzero code the table is already filled but is
            ' never returned to the caller.
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters.Item("@iErrorCode").Value, SqlInt32)))

            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_spalten_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only row 0 is copied into the fields. Any further rows would appear only in the
            ' returned table.
            If catReturnValue.Rows.Count > 0 Then

                ' always returns just one Row 

                m_iEintragnr = New SqlInt32(CType(catReturnValue.Rows(0)("eintragnr"), Int32))

                ' Nullable columns map DBNull to the type's Null value. Indexing by name throws
                ' ArgumentException if the result lacks a column with that name.
                If catReturnValue.Rows(0)("tabelle") Is DBNull.Value Then
                    m_sTabelle = SqlString.Null
                Else
                    m_sTabelle = New SqlString(CType(catReturnValue.Rows(0)("tabelle"), String))
                End If

                If catReturnValue.Rows(0)("tabellenspalte") Is DBNull.Value Then
                    m_sTabellenspalte = SqlString.Null
                Else
                    m_sTabellenspalte = New SqlString(CType(catReturnValue.Rows(0)("tabellenspalte"), String))
                End If

                If catReturnValue.Rows(0)("spalte") Is DBNull.Value Then
                    m_sSpalte = SqlString.Null
                Else
                    m_sSpalte = New SqlString(CType(catReturnValue.Rows(0)("spalte"), String))
                End If

                ' Readonly and alsHacken are cast without a DBNull check, matching their
                ' non-nullable setters. A NULL in either column throws InvalidCastException, which
                ' the Catch wraps.
                m_bReadonly = New SqlBoolean(CType(catReturnValue.Rows(0)("Readonly"), Boolean))
                m_bAlsHacken = New SqlBoolean(CType(catReturnValue.Rows(0)("alsHacken"), Boolean))

                If catReturnValue.Rows(0)("Breite") Is DBNull.Value Then
                    m_iBreite = SqlInt32.Null
                Else
                    m_iBreite = New SqlInt32(CType(catReturnValue.Rows(0)("Breite"), Int32))
                End If

                If catReturnValue.Rows(0)("Reihenfolge") Is DBNull.Value Then
                    m_iReihenfolge = SqlInt32.Null
                Else
                    m_iReihenfolge = New SqlInt32(CType(catReturnValue.Rows(0)("Reihenfolge"), Int32))
                End If

                If catReturnValue.Rows(0)("tiptext") Is DBNull.Value Then
                    m_sTiptext = SqlString.Null
                Else
                    m_sTiptext = New SqlString(CType(catReturnValue.Rows(0)("tiptext"), String))
                End If

                ' Also cast without a DBNull check, so a NULL aktiv value fails the whole load
                ' even though the fields before it have already been overwritten.
                m_bAktiv = New SqlBoolean(CType(catReturnValue.Rows(0)("aktiv"), Boolean))

                ' Dates pass through Date into SqlDateTime, which rounds to steps of about 3.33
                ' ms. For example, .001 seconds becomes .000.
                If catReturnValue.Rows(0)("erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlDateTime(CType(catReturnValue.Rows(0)("erstellt_am"), Date))
                End If

                If catReturnValue.Rows(0)("mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CType(catReturnValue.Rows(0)("mutiert_am"), Date))
                End If

                If catReturnValue.Rows(0)("mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CType(catReturnValue.Rows(0)("mutierer"), Int32))
                End If

                If catReturnValue.Rows(0)("mandantnr") Is DBNull.Value Then
                    m_iMandantnr = SqlInt32.Null
                Else
                    m_iMandantnr = New SqlInt32(CType(catReturnValue.Rows(0)("mandantnr"), Int32))
                End If

                If catReturnValue.Rows(0)("NumberFormat") Is DBNull.Value Then
                    m_sNumberFormat = SqlString.Null
                Else
                    m_sNumberFormat = New SqlString(CType(catReturnValue.Rows(0)("NumberFormat"), String))
                End If

            End If ' Return Values

            ' The table stays usable after Finally disposes the adapter and command, because its
            ' rows are already in memory.
            Return catReturnValue

        Catch ex As Exception
            Throw New Exception("clsSpalten::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            ' The adapter is disposed here as well as the command, since the select methods create
            ' both.
            sdaDataAdapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns whatever rows the procedure yields without copying any of them into the fields. The
    ''' object's state and m_iRowsAffected are left as they were.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_spalten_SelectAll]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim catReturnValue As DataTable = New DataTable("spalten")
        Dim sdaDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)


        cmdToExecute.Connection = m_scoMainConnection

        Try

            cmdToExecute.Parameters.Add( _
                New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                ParameterDirection.Output, True, CType(10, Byte), _
                CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then

                m_scoMainConnection.Open()

            Else

                If m_cpMainConnectionProvider.bIsTransactionPending Then

                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                End If

            End If

            ' As in SelectOne, the error code is read only after Fill has consumed the results.
            sdaDataAdapter.Fill(catReturnValue)

            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters.Item("@iErrorCode").Value, SqlInt32)))

            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_spalten_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only reached when the code is 0. A nonzero code throws inside the Try and is wrapped
            ' like every other failure.
            Return catReturnValue

        Catch ex As Exception
            Throw New Exception("clsSpalten::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            sdaDataAdapter.Dispose()
        End Try

    End Function


#Region "Properties" 

    ''' <summary>
    ''' The setter refuses Null because every procedure except SelectAll identifies the record by
    ''' this value. The getter can still return Null before any set or load.
    ''' </summary>
    Public Property iEintragnr() As SqlInt32
        Get
            Return m_iEintragnr
        End Get
        Set(ByVal Value As SqlInt32)
            ' Throws ArgumentOutOfRangeException rather than ArgumentNullException, and the same
            ' holds for the other three guarded setters.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iEintragnr", "iEintragnr can't be NULL")
            End If
            m_iEintragnr = Value
        End Set
    End Property


    ''' <summary>
    ''' Accepts Null, which Insert and Update send as database NULL and SelectOne restores from
    ''' DBNull.
    ''' </summary>
    Public Property sTabelle() As SqlString
        Get
            Return m_sTabelle
        End Get
        Set(ByVal Value As SqlString)
            m_sTabelle = Value
        End Set
    End Property


    Public Property sTabellenspalte() As SqlString
        Get
            Return m_sTabellenspalte
        End Get
        Set(ByVal Value As SqlString)
            m_sTabellenspalte = Value
        End Set
    End Property


    Public Property sSpalte() As SqlString
        Get
            Return m_sSpalte
        End Get
        Set(ByVal Value As SqlString)
            m_sSpalte = Value
        End Set
    End Property


    ''' <summary>
    ''' One of exactly four setters that refuse Null, together with iEintragnr, bAlsHacken and
    ''' bAktiv. These four match the parameters flagged non-nullable and the columns SelectOne reads
    ''' without a DBNull check.
    ''' </summary>
    Public Property bReadonly() As SqlBoolean
        Get
            Return m_bReadonly
        End Get
        Set(ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bReadonly", "bReadonly can't be NULL")
            End If
            m_bReadonly = Value
        End Set
    End Property


    Public Property bAlsHacken() As SqlBoolean
        Get
            Return m_bAlsHacken
        End Get
        Set(ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bAlsHacken", "bAlsHacken can't be NULL")
            End If
            m_bAlsHacken = Value
        End Set
    End Property


    ''' <summary>
    ''' Accepts Null, and SelectOne sets it back to Null when the column is DBNull.
    ''' </summary>
    Public Property iBreite() As SqlInt32
        Get
            Return m_iBreite
        End Get
        Set(ByVal Value As SqlInt32)
            m_iBreite = Value
        End Set
    End Property


    Public Property iReihenfolge() As SqlInt32
        Get
            Return m_iReihenfolge
        End Get
        Set(ByVal Value As SqlInt32)
            m_iReihenfolge = Value
        End Set
    End Property


    Public Property sTiptext() As SqlString
        Get
            Return m_sTiptext
        End Get
        Set(ByVal Value As SqlString)
            m_sTiptext = Value
        End Set
    End Property


    Public Property bAktiv() As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bAktiv", "bAktiv can't be NULL")
            End If
            m_bAktiv = Value
        End Set
    End Property


    ''' <summary>
    ''' No stamping logic here: whatever value is set is exactly what Insert and Update send.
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


    ''' <summary>
    ''' Passed through unchanged. A Null here reaches the procedures as database NULL.
    ''' </summary>
    Public Property iMandantnr() As SqlInt32
        Get
            Return m_iMandantnr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMandantnr = Value
        End Set
    End Property


    ''' <summary>
    ''' Passed through unchanged, and a string longer than 255 characters is cut when sent, as with
    ''' the other VarChar fields.
    ''' </summary>
    Public Property sNumberFormat() As SqlString
        Get
            Return m_sNumberFormat
        End Get
        Set(ByVal Value As SqlString)
            m_sNumberFormat = Value
        End Set
    End Property


#End Region


End Class
End Namespace
