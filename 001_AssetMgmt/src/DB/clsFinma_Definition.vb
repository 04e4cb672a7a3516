' Maps one row of a definition record to typed fields and moves it to and from the database
' through stored procedures for insert, update, delete, fetch by key and fetch all. Callers set
' the public properties, then call one of the methods. Each method builds a stored-procedure
' command from the current field values, runs it on the connection supplied by the base class, and
' reads back an output error code. A nonzero code becomes an exception. SelectOne also copies the
' first returned row back into the fields, so a later Update or Delete on the same object targets
' that row and re-sends its values.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB

    ''' <summary>
    ''' Holds one record's columns as SqlTypes fields so that database NULL can be kept and sent
    ''' back without a separate flag. The connection, its provider, the error code and the row count
    ''' all come from clsDBInteractionBase.
    ''' </summary>
    Public Class clsFinma_Definition

        Inherits clsDBInteractionBase

#Region "Declarations"

        ''' <summary>
        ''' Every field starts as its SqlTypes default, which reports IsNull, so any value never
        ''' assigned is sent to the procedures as NULL.
        ''' </summary>
        Private m_bAktiv As SqlBoolean
        Private m_daErstellt_am As SqlDateTime
        Private m_daMutiert_am As SqlDateTime
        Private m_iNormaltive_Vorlage As SqlInt32
        ''' <summary>
        ''' Key of the record; Update, Delete and SelectOne pass only this value to identify the
        ''' row, so it must be set before those calls.
        ''' </summary>
        Private m_iFinmaDefinitionNr As SqlInt32
        Private m_iMutierer As SqlInt32
        Private m_iKategorie As SqlInt32
        Private m_iParentID As SqlInt32
        Private m_sISO As SqlString
        Private m_sRef_Kontrolle As SqlString
        Private m_sKurzbeschreibung As SqlString
        Private m_sFinmaRS As SqlString
        Private m_sUnterpunkt_FINMA_RS As SqlString
        Private m_sGrundsatz_Finma As SqlString
        Private m_sErgänzungen As SqlString
        Private m_sDefinition As SqlString

#End Region
#Region "Constructor"

#End Region

#Region "Enums"

#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Sends all sixteen field values to the insert procedure and returns True on success; it
        ''' never returns False, since every failure ends in an exception.
        ''' </summary>
        Public Overrides Function Insert() As Boolean
            Dim _cmdToExecute As SqlCommand

            ' A fresh command per call keeps parameters from one call from leaking into the next;
            ' the Finally block disposes it.
            _cmdToExecute = New SqlCommand

            _cmdToExecute.CommandText = "dbo.[pr_Finma_Definition_Insert]"
            _cmdToExecute.CommandType = CommandType.StoredProcedure

            ' use base class' connection
            _cmdToExecute.Connection = m_scoMainConnection

            ' The Catch below also catches the exception thrown for a nonzero error code, so
            ' callers always get the outer "Insert::Error occured." exception, with the real cause
            ' in InnerException.
            Try

                ' The arguments are name, type, size, direction, nullable flag, precision, scale,
                ' source column, row version and value. Only the key is marked not nullable. The
                ' row version has no effect here, because the value is set directly and no adapter
                ' update is involved.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iFinmaDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFinmaDefinitionNr))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
                ' For VarChar parameters the size caps what is sent, so a longer string is cut to
                ' 50 characters here (255, 1024 or 2048 below) instead of being rejected.
                _cmdToExecute.Parameters.Add(New SqlParameter("@sFinmaRS", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sFinmaRS))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sISO", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sISO))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sRef_Kontrolle", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sRef_Kontrolle))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iKategorie", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKategorie))
                ' The parameter name must keep its spelling, since the stored procedure binds by
                ' name.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iNormaltive_Vorlage", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iNormaltive_Vorlage))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sGrundsatz_Finma", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sGrundsatz_Finma))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sUnterpunkt_FINMA_RS", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sUnterpunkt_FINMA_RS))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sDefinition", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDefinition))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sErgänzungen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sErgänzungen))
                ' The creation and change timestamps are sent as the caller set them; this method
                ' does not fill them in.
                _cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                _cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                _cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                ' Output slot for the procedure's status. Its initial value is only a placeholder;
                ' the procedure's result is read back after execution.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                'via clsDBInteractionBase assigned connection and its provider
                '-> open or enlist
                If m_bMainConnectionIsCreatedLocal Then
                    ' A connection the base class created for this object alone is opened here and
                    ' closed in Finally, so each call is self-contained.
                    m_scoMainConnection.Open()
                Else
                    ' A shared connection is neither opened nor closed here; its provider owns it,
                    ' and ExecuteNonQuery needs it to be open already.
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        ' SqlClient rejects a command on a connection with a pending local
                        ' transaction unless the command carries that transaction, so the command
                        ' is bound to it here.
                        _cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The row count is stored for callers through the base class. It is not checked
                ' here, so zero affected rows still counts as success if the error code is 0.
                m_iRowsAffected = _cmdToExecute.ExecuteNonQuery

                ' The output value is available only after the command has run; it converts
                ' implicitly into the SqlInt32 error-code field.
                m_iErrorCode = _cmdToExecute.Parameters("@iErrorCode").Value

                ' Any code other than 0 counts as failure. For example, a returned 5 throws
                ' "…reported the ErrorCode: 5", which the Catch then wraps.
                If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_Finma_Definition_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                Throw New Exception("clsFinma_Definition::Insert::Error occured.", ex)
            Finally
                ' Closing only the locally created connection leaves a shared connection, and any
                ' transaction on it, open for the provider's later commands.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _cmdToExecute.Dispose()
                _cmdToExecute = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Same flow as Insert, but it calls the update procedure, which locates the row by
        ''' iFinmaDefinitionNr and overwrites the other fifteen columns with the current field
        ''' values, NULLs included.
        ''' </summary>
        Public Overrides Function Update() As Boolean
            Dim _cmdToExecute As SqlCommand

            _cmdToExecute = New SqlCommand

            _cmdToExecute.CommandText = "dbo.[pr_Finma_Definition_Update]"
            _cmdToExecute.CommandType = CommandType.StoredProcedure

            ' use base class' connection
            _cmdToExecute.Connection = m_scoMainConnection

            Try

                ' The key is not nullable here, so an object whose key was never set sends NULL
                ' and relies on the procedure's handling of it.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iFinmaDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFinmaDefinitionNr))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sFinmaRS", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sFinmaRS))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sISO", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sISO))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sRef_Kontrolle", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sRef_Kontrolle))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iKategorie", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKategorie))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iNormaltive_Vorlage", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iNormaltive_Vorlage))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sGrundsatz_Finma", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sGrundsatz_Finma))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sUnterpunkt_FINMA_RS", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sUnterpunkt_FINMA_RS))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sDefinition", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDefinition))
                _cmdToExecute.Parameters.Add(New SqlParameter("@sErgänzungen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sErgänzungen))
                _cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                _cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                _cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                'via clsDBInteractionBase assigned connection and its provider
                '-> open or enlist
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        _cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' A key that matches no row can still return error code 0, so this path would
                ' report success with m_iRowsAffected at 0.
                m_iRowsAffected = _cmdToExecute.ExecuteNonQuery

                m_iErrorCode = _cmdToExecute.Parameters("@iErrorCode").Value

                If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                    ' The message names the procedure so a wrapped exception still shows which
                    ' database call failed.
                    Throw New Exception("Stored Procedure 'pr_Finma_Definition_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                Throw New Exception("clsFinma_Definition::Update::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _cmdToExecute.Dispose()
                _cmdToExecute = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Deletes the row identified by iFinmaDefinitionNr alone; none of the other fields are
        ''' sent or changed in memory.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim _cmdToExecute As SqlCommand

            _cmdToExecute = New SqlCommand

            _cmdToExecute.CommandText = "dbo.[pr_Finma_Definition_Delete]"
            _cmdToExecute.CommandType = CommandType.StoredProcedure

            ' use base class' connection
            _cmdToExecute.Connection = m_scoMainConnection

            Try

                ' Only the key and the status slot are passed, so the delete procedure must take
                ' exactly these two parameter names.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iFinmaDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFinmaDefinitionNr))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                'via clsDBInteractionBase assigned connection and its provider
                '-> open or enlist
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        _cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' After a successful delete the object still holds the old values, so calling
                ' Insert next would send them again.
                m_iRowsAffected = _cmdToExecute.ExecuteNonQuery

                m_iErrorCode = _cmdToExecute.Parameters("@iErrorCode").Value

                If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_Finma_Definition_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                ' As in the other methods, the nonzero-error exception is caught here too and
                ' wrapped, with the original kept as InnerException.
                Throw New Exception("clsFinma_Definition::Delete::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _cmdToExecute.Dispose()
                _cmdToExecute = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Fetches the row for iFinmaDefinitionNr, returns it as a DataTable and also loads its
        ''' columns into this object's fields. Callers can use either the table or the properties.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim _cmdToExecute As SqlCommand
            Dim _dstData As DataTable
            Dim _adpToFillDataTable As SqlDataAdapter

            ' The table name has no effect on the query; it only labels the returned DataTable.
            _dstData = New DataTable("Finma_Definition")
            _cmdToExecute = New SqlCommand
            _cmdToExecute.CommandText = "dbo.[pr_Finma_Definition_SelectOne]"
            _cmdToExecute.CommandType = CommandType.StoredProcedure

            ' The adapter uses this command as its select command, so the parameters and
            ' transaction set on the command below also apply to Fill.
            _adpToFillDataTable = New SqlDataAdapter(_cmdToExecute)

            '-> use base class' connection
            _cmdToExecute.Connection = m_scoMainConnection

            Try
                ' The key is the only input; the procedure's result set decides which columns
                ' exist, and the column names read below must match it.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iFinmaDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFinmaDefinitionNr))
                _cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                'via clsDBInteractionBase assigned connection and its provider
                '-> open or enlist
                If m_bMainConnectionIsCreatedLocal Then
                    ' Fill would open a closed connection itself, but opening it here keeps the
                    ' same pattern as the other methods and lets Finally close it.
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        _cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill reads the whole result set and closes its reader, which makes the output
                ' error code readable on the next line.
                _adpToFillDataTable.Fill(_dstData)

                ' If the procedure sets a nonzero code after returning rows, the table is filled
                ' but the method still throws and no fields are loaded.
                m_iErrorCode = _cmdToExecute.Parameters("@iErrorCode").Value

                If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_Finma_Definition_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
                Else
                    ' With no matching row the table comes back empty and every field keeps its
                    ' previous value, so stale data from an earlier fetch or an earlier set
                    ' remains.
                    If _dstData.Rows.Count > 0 Then
                        ' Only the first row is used; extra rows stay in the returned table but
                        ' are not loaded. The key column is converted without a NULL check, while
                        ' each other column is checked.
                        m_iFinmaDefinitionNr = CType(_dstData.Rows(0)("FinmaDefinitionNr"), Int32)
                        ' Each nullable column maps DBNull to the SqlTypes Null of its field. For
                        ' example, a row with no parent gives m_iParentID.IsNull = True, and a
                        ' later Update sends NULL for @iParentID again.
                        If _dstData.Rows(0)("ParentID") Is DBNull.Value Then
                            m_iParentID = System.Data.SqlTypes.SqlInt32.Null
                        Else
                            m_iParentID = CType(_dstData.Rows(0)("ParentID"), Int32)
                        End If
                        If _dstData.Rows(0)("FinmaRS") Is DBNull.Value Then
                            m_sFinmaRS = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sFinmaRS = CType(_dstData.Rows(0)("FinmaRS"), String)
                        End If
                        If _dstData.Rows(0)("ISO") Is DBNull.Value Then
                            m_sISO = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sISO = CType(_dstData.Rows(0)("ISO"), String)
                        End If
                        If _dstData.Rows(0)("Ref_Kontrolle") Is DBNull.Value Then
                            m_sRef_Kontrolle = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sRef_Kontrolle = CType(_dstData.Rows(0)("Ref_Kontrolle"), String)
                        End If
                        If _dstData.Rows(0)("Kurzbeschreibung") Is DBNull.Value Then
                            m_sKurzbeschreibung = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sKurzbeschreibung = CType(_dstData.Rows(0)("Kurzbeschreibung"), String)
                        End If
                        If _dstData.Rows(0)("Kategorie") Is DBNull.Value Then
                            m_iKategorie = System.Data.SqlTypes.SqlInt32.Null
                        Else
                            m_iKategorie = CType(_dstData.Rows(0)("Kategorie"), Int32)
                        End If
                        If _dstData.Rows(0)("Normaltive_Vorlage") Is DBNull.Value Then
                            m_iNormaltive_Vorlage = System.Data.SqlTypes.SqlInt32.Null
                        Else
                            m_iNormaltive_Vorlage = CType(_dstData.Rows(0)("Normaltive_Vorlage"), Int32)
                        End If
                        If _dstData.Rows(0)("Grundsatz_Finma") Is DBNull.Value Then
                            m_sGrundsatz_Finma = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sGrundsatz_Finma = CType(_dstData.Rows(0)("Grundsatz_Finma"), String)
                        End If
                        If _dstData.Rows(0)("Unterpunkt_FINMA_RS") Is DBNull.Value Then
                            m_sUnterpunkt_FINMA_RS = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sUnterpunkt_FINMA_RS = CType(_dstData.Rows(0)("Unterpunkt_FINMA_RS"), String)
                        End If
                        If _dstData.Rows(0)("Definition") Is DBNull.Value Then
                            m_sDefinition = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sDefinition = CType(_dstData.Rows(0)("Definition"), String)
                        End If
                        If _dstData.Rows(0)("Ergänzungen") Is DBNull.Value Then
                            m_sErgänzungen = System.Data.SqlTypes.SqlString.Null
                        Else
                            m_sErgänzungen = CType(_dstData.Rows(0)("Ergänzungen"), String)
                        End If
                        If _dstData.Rows(0)("Erstellt_am") Is DBNull.Value Then
                            m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                        Else
                            ' The DateTime from the row widens implicitly to SqlDateTime on
                            ' assignment.
                            m_daErstellt_am = CType(_dstData.Rows(0)("Erstellt_am"), DateTime)
                        End If
                        If _dstData.Rows(0)("Mutiert_am") Is DBNull.Value Then
                            m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                        Else
                            m_daMutiert_am = CType(_dstData.Rows(0)("Mutiert_am"), DateTime)
                        End If
                        If _dstData.Rows(0)("Mutierer") Is DBNull.Value Then
                            m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                        Else
                            m_iMutierer = CType(_dstData.Rows(0)("Mutierer"), Int32)
                        End If
                        ' The bit column arrives as Boolean and becomes SqlBoolean True or False;
                        ' only DBNull yields SqlBoolean.Null.
                        If _dstData.Rows(0)("aktiv") Is DBNull.Value Then
                            m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                        Else
                            m_bAktiv = CType(_dstData.Rows(0)("aktiv"), Boolean)
                        End If
                    End If
                    ' The same table is returned whether or not a row was found, so callers check
                    ' Rows.Count to tell a miss from a hit.
                    Return _dstData
                End If

            Catch ex As Exception
                Throw New Exception("clsFinma_Definition::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _cmdToExecute.Dispose()
                ' The adapter owns nothing beyond the command, but it is disposed as well so no
                ' references to the connection remain with it.
                _adpToFillDataTable.Dispose()
                _cmdToExecute = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns every row the select-all procedure yields, without touching this object's
        ''' fields, so it can be called on any instance regardless of its key.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim _cmdToExecute As SqlCommand
            Dim _dstData As DataTable
            Dim _adpToFillDataTable As SqlDataAdapter

            _dstData = New DataTable("Finma_Definition")
            _cmdToExecute = New SqlCommand
            _cmdToExecute.CommandText = "dbo.[pr_Finma_Definition_SelectAll]"
            _cmdToExecute.CommandType = CommandType.StoredProcedure

            _adpToFillDataTable = New SqlDataAdapter(_cmdToExecute)

            '-> use base class' connection
            _cmdToExecute.Connection = m_scoMainConnection

            Try
                ' The error-code slot is the only parameter, so the procedure's filtering,
                ' including any use of the aktiv column, happens on the database side.
                _cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                'via clsDBInteractionBase assigned connection and its provider
                '-> open or enlist
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        _cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The whole result is buffered in memory, so the table size grows with the number
                ' of rows in the database table.
                _adpToFillDataTable.Fill(_dstData)

                m_iErrorCode = _cmdToExecute.Parameters("@iErrorCode").Value

                If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                    Throw New Exception("Stored Procedure 'pr_Finma_Definition_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
                Else
                    ' An empty table with error code 0 is a normal result and does not throw.
                    Return _dstData
                End If

            Catch ex As Exception
                Throw New Exception("clsFinma_Definition::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _cmdToExecute.Dispose()
                _adpToFillDataTable.Dispose()
                _cmdToExecute = Nothing
            End Try

        End Function

#End Region
#Region "Public Properties"

        ''' <summary>
        ''' The record key; its getter returns Null until a value is set or loaded by SelectOne.
        ''' </summary>
        Public Property iFinmaDefinitionNr() As SqlInt32
            Get
                Return m_iFinmaDefinitionNr
            End Get

            Set(ByVal Value As SqlInt32)
                ' Null is rejected here, so once set through this property the key cannot be
                ' cleared back to NULL; only its initial default is Null.
                If Value.IsNull Then

                    Throw New ArgumentOutOfRangeException("iFinmaDefinitionNr", "iFinmaDefinitionNr can't be NULL")
                Else
                    m_iFinmaDefinitionNr = Value

                End If

            End Set

        End Property

        ''' <summary>
        ''' Unlike the key, this and all properties below accept Null, which is sent to the
        ''' procedures as a database NULL.
        ''' </summary>
        Public Property iParentID() As SqlInt32
            Get
                Return m_iParentID
            End Get

            Set(ByVal Value As SqlInt32)
                m_iParentID = Value

            End Set

        End Property

        ''' <summary>
        ''' Holds text up to 50 characters as far as the procedures are concerned; longer values are
        ''' cut on send, not here.
        ''' </summary>
        Public Property sFinmaRS() As SqlString
            Get
                Return m_sFinmaRS
            End Get

            Set(ByVal Value As SqlString)
                m_sFinmaRS = Value

            End Set

        End Property

        Public Property sISO() As SqlString
            Get
                Return m_sISO
            End Get

            Set(ByVal Value As SqlString)
                m_sISO = Value

            End Set

        End Property

        Public Property sRef_Kontrolle() As SqlString
            Get
                Return m_sRef_Kontrolle
            End Get

            Set(ByVal Value As SqlString)
                m_sRef_Kontrolle = Value

            End Set

        End Property

        Public Property sKurzbeschreibung() As SqlString
            Get
                Return m_sKurzbeschreibung
            End Get

            Set(ByVal Value As SqlString)
                m_sKurzbeschreibung = Value

            End Set

        End Property

        Public Property iKategorie() As SqlInt32
            Get
                Return m_iKategorie
            End Get

            Set(ByVal Value As SqlInt32)
                m_iKategorie = Value

            End Set

        End Property

        Public Property iNormaltive_Vorlage() As SqlInt32
            Get
                Return m_iNormaltive_Vorlage
            End Get

            Set(ByVal Value As SqlInt32)
                m_iNormaltive_Vorlage = Value

            End Set

        End Property

        Public Property sGrundsatz_Finma() As SqlString
            Get
                Return m_sGrundsatz_Finma
            End Get

            Set(ByVal Value As SqlString)
                m_sGrundsatz_Finma = Value

            End Set

        End Property

        Public Property sUnterpunkt_FINMA_RS() As SqlString
            Get
                Return m_sUnterpunkt_FINMA_RS
            End Get

            Set(ByVal Value As SqlString)
                m_sUnterpunkt_FINMA_RS = Value

            End Set

        End Property

        ''' <summary>
        ''' No length check happens on set; the 2048-character cap applies only when Insert or
        ''' Update sends the value.
        ''' </summary>
        Public Property sDefinition() As SqlString
            Get
                Return m_sDefinition
            End Get

            Set(ByVal Value As SqlString)
                m_sDefinition = Value

            End Set

        End Property

        Public Property sErgänzungen() As SqlString
            Get
                Return m_sErgänzungen
            End Get

            Set(ByVal Value As SqlString)
                m_sErgänzungen = Value

            End Set

        End Property

        ''' <summary>
        ''' Not set automatically on Insert; if left Null, NULL is sent and whatever the procedure
        ''' does with it decides the stored value.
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
        ''' Stored as an integer; this class sets no value for it, so callers must assign it before
        ''' Insert or Update if it should be recorded.
        ''' </summary>
        Public Property iMutierer() As SqlInt32
            Get
                Return m_iMutierer
            End Get

            Set(ByVal Value As SqlInt32)
                m_iMutierer = Value

            End Set

        End Property

        ''' <summary>
        ''' Three states: True, False or Null. SelectOne and Update preserve a Null value instead of
        ''' turning it into False.
        ''' </summary>
        Public Property bAktiv() As SqlBoolean
            Get
                Return m_bAktiv
            End Get

            Set(ByVal Value As SqlBoolean)
                m_bAktiv = Value

            End Set

        End Property

#End Region
#Region "Public Shared Methods"

#End Region
#Region "Protected Methods"

#End Region
#Region "Protected Properties"

#End Region
#Region "Friend Methods"

#End Region
#Region "Friend / Public Shared Methods"

#End Region
    End Class
End Namespace
