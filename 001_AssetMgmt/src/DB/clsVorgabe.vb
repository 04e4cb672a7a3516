' Maps one row of the Vorgabe table onto typed fields and moves it to and from SQL Server through
' five stored procedures: insert, update, delete, select-one and select-all. Callers fill the
' fields through the properties and then call Insert or Update, which send every field as a
' parameter. SelectOne sends only the ID and copies the first returned row back into the fields,
' while SelectAll only returns a table. Each of the five database methods follows the same
' sequence with the inherited connection state: open the connection when it is owned locally,
' otherwise join the provider's pending transaction; run the procedure; read its @iErrorCode
' output; and close only a locally owned connection. Any failure, including a non-zero error code,
' reaches the caller as a wrapping exception, so the Boolean results are True whenever they return
' at all.
Option Strict On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Namespace DB

' ----------------------------------------------------------------------------------------------------------------------
' Class clsVorgabe
'
' Datum     Änderung
' 26.01.15  Erster Entwurf
' ----------------------------------------------------------------------------------------------------------------------
Public Class clsVorgabe
    Inherits clsDBInteractionBase

#Region "Class variables"
    ''' <summary>
    ''' Every field is a nullable SQL type, so a Null value is sent to the procedures as a database
    ''' NULL, and SelectOne can store NULL columns without a sentinel value. A field that has never
    ''' been assigned holds its type's default value, which is Null.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_daGueltig_Bis As SqlDateTime
    ''' <summary>
    ''' The ID is sent to every procedure. Its property is the only one whose setter rejects Null,
    ''' but SelectOne writes this field directly and so bypasses that check.
    ''' </summary>
    Private m_iVorgabeID As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iParentID As SqlInt32
    ''' <summary>
    ''' Bezeichnung, Beschreibung, KapitelNr and Kapitel are sent as VarChar(255), and Definition
    ''' and Ergaenzungen as VarChar(1024). SqlClient cuts longer input strings to those sizes when
    ''' it sends them.
    ''' </summary>
    Private m_sBezeichnung As SqlString
    Private m_sDefinition As SqlString
    Private m_sBeschreibung As SqlString
    Private m_sKapitel As SqlString
    Private m_sErgaenzungen As SqlString
    Private m_sKapitelNr As SqlString
#End Region


    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : Insert
    ' Funktion : Ein Objekt in die DB einfügen
    '
    ' Parameter: none
    ' Result   : Boolean : Ergebnis True, False
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Overrides Function Insert() As Boolean

        ' The command is created before the Try, so the Finally block can dispose it even when
        ' adding parameters or opening the connection fails.
        Dim cmdToExecute As New SqlCommand

        ' Because this is a stored-procedure call, the parameter names added below must match the
        ' names the procedure declares.
        cmdToExecute.CommandText = "dbo.[pr_Vorgabe_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        ' The connection belongs to the base class. Whether this method opens and closes it is
        ' decided later by m_bMainConnectionIsCreatedLocal.
        cmdToExecute.Connection = m_scoMainConnection

        ' The ID is an input parameter, so the caller must place the value in iVorgabeID before
        ' calling Insert; nothing here reads a generated ID back.
        Try

            ' Parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iVorgabeID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVorgabeID))
            ' Each SqlParameter receives, in order, its name, SQL type, size, direction, nullable
            ' flag, precision, scale, an empty source column, a row version and the field's value.
            ' The nullable flag is only metadata and does not prevent a NULL from being sent, so a
            ' Null field is passed as NULL.
            cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iParentID))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sKapitelNr", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sKapitelNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sKapitel", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sKapitel))
            cmdToExecute.Parameters.Add(New SqlParameter("@sDefinition", SqlDbType.VarChar, 1024, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sDefinition))
            cmdToExecute.Parameters.Add(New SqlParameter("@sErgaenzungen", SqlDbType.VarChar, 1024, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sErgaenzungen))
            ' SqlBoolean maps directly onto the Bit parameter, and a Null SqlBoolean is sent as a
            ' NULL bit.
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
            ' The three date fields use the 8-byte DateTime type. SqlDateTime cannot hold dates
            ' before 1753, so any non-Null value already fits this parameter's range.
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_Bis))


            ' The output parameter starts with the current m_iErrorCode as its value. After
            ' execution, ADO.NET replaces that value with whatever the procedure assigned.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                                         ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            ' Only a locally created connection is opened here. A connection supplied by a
            ' provider is not opened by this method, and if that provider has a transaction
            ' running the command must join it, because SqlClient refuses to run a command without
            ' its Transaction set on a connection that has an open transaction.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The rows-affected count is stored in the inherited m_iRowsAffected for the caller. A
            ' count of zero raises no error; only the error code below does.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' Because the parameter was created with a SqlInt32, its output value comes back as a
            ' SqlInt32, which is cast to Integer and then wrapped again. If the procedure leaves
            ' the value NULL, the Integer cast throws, and that exception ends up in the Catch
            ' below.
            m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Any non-zero code fails the call. For example, a code of 5 produces the message
            ' "...reported the ErrorCode: 5". Because this Throw is inside the Try, the Catch
            ' wraps it a second time, so the code appears in the InnerException message.
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_Vorgabe_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' This is the only normal exit, so the declared False result never occurs.
            Return True

        Catch ex As Exception
            ' Every exception is wrapped, so the caller receives this method-specific message with
            ' the original cause as InnerException. The Finally block still runs before the
            ' exception leaves.
            Throw New Exception("clsVorgabe::Insert::Error occured.", ex)
        Finally

            ' Only a connection this object owns is closed. A provider's connection stays open so
            ' that later calls can use it and its transaction.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            ' Disposal happens on both the success and the failure path, because it is in Finally.
            cmdToExecute.Dispose()
        End Try
    End Function


    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : Update
    ' Funktion : Ein Objekt updaten
    '
    ' Parameter: none
    ' Result   : Boolean : Ergebnis True, False
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Overrides Function Update() As Boolean

        ' Update sends the same thirteen inputs as Insert, so any field left Null is sent as NULL
        ' too. When only some values should change, load the stored ones with SelectOne first.
        Dim cmdToExecute As New SqlCommand

        ' Only the procedure name and the message texts differ from Insert; the connection and
        ' transaction handling must stay identical in both methods.
        cmdToExecute.CommandText = "dbo.[pr_Vorgabe_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' Parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iVorgabeID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVorgabeID))
            ' These parameter definitions repeat Insert's list one by one. A column change in the
            ' table has to be made in both methods and in SelectOne's mapping.
            cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iParentID))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sKapitelNr", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sKapitelNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sKapitel", SqlDbType.VarChar, 255, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sKapitel))
            cmdToExecute.Parameters.Add(New SqlParameter("@sDefinition", SqlDbType.VarChar, 1024, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sDefinition))
            cmdToExecute.Parameters.Add(New SqlParameter("@sErgaenzungen", SqlDbType.VarChar, 1024, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sErgaenzungen))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, _
                                            ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_Bis))


            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                                         ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            ' As in Insert, this either opens a locally owned connection or joins the provider's
            ' pending transaction, so the update commits or rolls back together with that
            ' transaction.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' A row count of zero, for example when no row carries this ID, is not treated as an
            ' error here. Callers who need to detect that case must check the inherited
            ' rows-affected value themselves.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' A NULL error code makes this cast fail, and the failure is then reported through the
            ' Catch like any other error.
            m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                ' The code check comes after the rows-affected assignment, so the count is stored
                ' even when the call then fails.
                Throw New Exception("Stored Procedure 'pr_Vorgabe_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            ' The message names Update, which lets the caller tell this failure apart from
            ' Insert's identical pattern.
            Throw New Exception("clsVorgabe::Update::Error occured.", ex)
        Finally

            ' A shared connection is left open so that the provider's transaction can continue
            ' after this call.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try

    End Function


    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : Delete
    ' Funktion : Ein Objekt löschen
    '
    ' Parameter: none
    ' Result   : Boolean : Ergebnis True, False
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Overrides Function Delete() As Boolean

        ' Delete sends only the ID. The other fields are neither sent nor cleared, so this object
        ' still holds the deleted row's values afterwards.
        Dim cmdToExecute As New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Vorgabe_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' Parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iVorgabeID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVorgabeID))


            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                                         ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As with Update, zero affected rows is not an error here; only the returned error
            ' code is checked.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                ' This Throw is wrapped by the Catch below, like the other procedure errors.
                Throw New Exception("Stored Procedure 'pr_Vorgabe_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            ' Callers receive this message, with the procedure's error message as the inner
            ' exception when the code was non-zero.
            Throw New Exception("clsVorgabe::Delete::Error occured.", ex)
        Finally

            If m_bMainConnectionIsCreatedLocal Then
                ' The close mirrors the conditional open, so an owned connection is never left
                ' open after Delete.
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try

    End Function


    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : SelectOne
    ' Funktion : Ein Objekt selektieren
    '
    ' Parameter: none
    ' Result   : DataTable mit den selektierten Rows
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Overrides Function SelectOne() As System.Data.DataTable

        ' SelectOne runs the procedure through a SqlDataAdapter rather than ExecuteNonQuery, so it
        ' can return the result rows as a table as well as filling the fields.
        Dim cmdToExecute As New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Vorgabe_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        ' Both select methods name their returned table "Vorgabe".
        Dim dtReturn As New DataTable("Vorgabe")
        ' The command becomes the adapter's select command, so the connection and transaction set
        ' on the command below also apply to Fill.
        Dim adapter As New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iVorgabeID", SqlDbType.Int, 4, _
                                            ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVorgabeID))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                                         ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))


            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill runs the procedure and loads every returned row. SqlClient sets output
            ' parameters only once the reader closes, which Fill does before returning, so the
            ' error code is read after this line.
            adapter.Fill(dtReturn)
            m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' A non-zero code throws after the table has already been filled, and the loaded rows
            ' are then discarded with the exception.
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_Vorgabe_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only the first row is copied into the fields. When no rows come back, every field
            ' keeps its previous value and an empty table is returned without an error.
            If dtReturn.Rows.Count > 0 Then
                ' VorgabeID is converted without the DBNull test that each of the other columns
                ' gets.
                m_iVorgabeID = New SqlInt32(CType(dtReturn.Rows(0)("VorgabeID"), Integer))
                ' Each nullable column maps DBNull to the field type's Null. This lets a value
                ' read here as NULL be sent back as NULL by Update.
                If (dtReturn.Rows(0)("ParentID") Is DBNull.Value) Then
                    m_iParentID = SqlInt32.Null
                Else
                    m_iParentID = New SqlInt32(CType(dtReturn.Rows(0)("ParentID"), Integer))
                End If
                ' The text columns are read in the same DBNull-or-value pattern, in an order that
                ' matches the parameter order used by Insert and Update.
                If (dtReturn.Rows(0)("Bezeichnung") Is DBNull.Value) Then
                    m_sBezeichnung = SqlString.Null
                Else
                    m_sBezeichnung = New SqlString(CType(dtReturn.Rows(0)("Bezeichnung"), String))
                End If
                If (dtReturn.Rows(0)("Beschreibung") Is DBNull.Value) Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CType(dtReturn.Rows(0)("Beschreibung"), String))
                End If
                If (dtReturn.Rows(0)("KapitelNr") Is DBNull.Value) Then
                    m_sKapitelNr = SqlString.Null
                Else
                    m_sKapitelNr = New SqlString(CType(dtReturn.Rows(0)("KapitelNr"), String))
                End If
                If (dtReturn.Rows(0)("Kapitel") Is DBNull.Value) Then
                    m_sKapitel = SqlString.Null
                Else
                    m_sKapitel = New SqlString(CType(dtReturn.Rows(0)("Kapitel"), String))
                End If
                If (dtReturn.Rows(0)("Definition") Is DBNull.Value) Then
                    m_sDefinition = SqlString.Null
                Else
                    m_sDefinition = New SqlString(CType(dtReturn.Rows(0)("Definition"), String))
                End If
                If (dtReturn.Rows(0)("Ergaenzungen") Is DBNull.Value) Then
                    m_sErgaenzungen = SqlString.Null
                Else
                    m_sErgaenzungen = New SqlString(CType(dtReturn.Rows(0)("Ergaenzungen"), String))
                End If
                If (dtReturn.Rows(0)("Aktiv") Is DBNull.Value) Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    ' The Aktiv bit column arrives in the DataTable as a Boolean, which is why it
                    ' is cast to Boolean before being wrapped.
                    m_bAktiv = New SqlBoolean(CType(dtReturn.Rows(0)("Aktiv"), Boolean))
                End If
                If (dtReturn.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    ' Date columns arrive as Date and are wrapped in SqlDateTime; values read from
                    ' SQL Server already lie within SqlDateTime's range.
                    m_daErstellt_am = New SqlDateTime(CType(dtReturn.Rows(0)("Erstellt_am"), Date))
                End If
                If (dtReturn.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CType(dtReturn.Rows(0)("Mutiert_am"), Date))
                End If
                If (dtReturn.Rows(0)("Mutierer") Is DBNull.Value) Then
                    m_iMutierer = SqlInt32.Null
                Else
                    ' Mutierer is an integer column and follows the same Null mapping as ParentID.
                    m_iMutierer = New SqlInt32(CType(dtReturn.Rows(0)("Mutierer"), Integer))
                End If
                If (dtReturn.Rows(0)("Gueltig_Bis") Is DBNull.Value) Then
                    m_daGueltig_Bis = SqlDateTime.Null
                Else
                    ' Gueltig_Bis is the last mapped column. A new column needs a matching block
                    ' here as well as a parameter in Insert and Update.
                    m_daGueltig_Bis = New SqlDateTime(CType(dtReturn.Rows(0)("Gueltig_Bis"), Date))
                End If
            End If

            ' The returned table holds every row the procedure produced, even though only the
            ' first row was copied into the fields.
            Return dtReturn


        Catch ex As Exception
            ' Casting failures while mapping the columns are wrapped with this message as well.
            Throw New Exception("clsVorgabe::SelectOne::Error occured.", ex)
        Finally

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
            ' The adapter is disposed together with the command, whether the call succeeded or
            ' failed.
            adapter.Dispose()
        End Try

    End Function


    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : SelectAll
    ' Funktion : Alle selektieren
    '
    ' Parameter: none
    ' Result   : DataTable mit den selektierten Rows
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Overrides Function SelectAll() As System.Data.DataTable

        ' Unlike SelectOne, SelectAll changes no fields; its only result is the table.
        Dim cmdToExecute As New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Vorgabe_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        Dim dtReturn As New DataTable("Vorgabe")
        Dim adapter As New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, _
                                         ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))


            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in SelectOne, the error code is read only after Fill, once the reader has been
            ' closed and the output value has been set.
            adapter.Fill(dtReturn)
            m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                ' A non-zero code throws, and the filled table is not returned to the caller.
                Throw New Exception("Stored Procedure 'pr_Vorgabe_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' An empty table is a valid result and raises no error.
            Return dtReturn


        Catch ex As Exception
            Throw New Exception("clsVorgabe::SelectAll::Error occured.", ex)
        Finally

            If m_bMainConnectionIsCreatedLocal Then
                ' A connection this object owns is closed again after each select.
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try

    End Function


#Region "Public Properties"

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : iVorgabeID
    ' Funktion : Property für iVorgabeID
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property iVorgabeID() As SqlInt32
        Get
            ' The getter returns the field as it stands, which is Null until the ID is set or
            ' loaded.
            Return m_iVorgabeID
        End Get
        Set(ByVal value As SqlInt32)
            ' A Null ID is rejected with ArgumentOutOfRangeException because every procedure is
            ' called with this value as its non-nullable input.
            If (value.IsNull) Then
                Throw New ArgumentOutOfRangeException("iVorgabeID", "iVorgabeID can't be NULL")
            End If
            m_iVorgabeID = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : iParentID
    ' Funktion : Property für iParentID
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property iParentID() As SqlInt32
        Get
            Return m_iParentID
        End Get
        Set(ByVal value As SqlInt32)
            ' A Null parent is accepted and is sent to the procedures as NULL.
            m_iParentID = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sBezeichnung
    ' Funktion : Property für sBezeichnung
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sBezeichnung() As SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal value As SqlString)
            ' The value is stored as given; the 255-character limit is applied only when the value
            ' is sent as a parameter.
            m_sBezeichnung = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sBeschreibung
    ' Funktion : Property für sBeschreibung
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sBeschreibung() As SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal value As SqlString)
            ' The value is stored unchanged and is cut to 255 characters only when Insert or
            ' Update sends it.
            m_sBeschreibung = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sKapitelNr
    ' Funktion : Property für sKapitelNr
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sKapitelNr() As SqlString
        Get
            Return m_sKapitelNr
        End Get
        Set(ByVal value As SqlString)
            ' This is stored as a string, not a number, and is sent as VarChar(255).
            m_sKapitelNr = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sKapitel
    ' Funktion : Property für sKapitel
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sKapitel() As SqlString
        Get
            Return m_sKapitel
        End Get
        Set(ByVal value As SqlString)
            ' It is sent as VarChar(255), with the same null handling as the other text fields.
            m_sKapitel = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sDefinition
    ' Funktion : Property für sDefinition
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sDefinition() As SqlString
        Get
            Return m_sDefinition
        End Get
        Set(ByVal value As SqlString)
            ' This field and Ergaenzungen allow up to 1024 characters when sent, unlike the
            ' 255-character text fields.
            m_sDefinition = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : sErgaenzungen
    ' Funktion : Property für sErgaenzungen
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property sErgaenzungen() As SqlString
        Get
            Return m_sErgaenzungen
        End Get
        Set(ByVal value As SqlString)
            ' The 1024-character limit applies when the value is sent; a Null value is passed as
            ' NULL.
            m_sErgaenzungen = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : bAktiv
    ' Funktion : Property für bAktiv
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property bAktiv() As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal value As SqlBoolean)
            ' A Null SqlBoolean is a third state that is sent as a NULL bit, separate from True
            ' and False.
            m_bAktiv = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : daErstellt_am
    ' Funktion : Property für daErstellt_am
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property daErstellt_am() As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal value As SqlDateTime)
            ' Nothing here sets this value automatically; Insert sends whatever the caller has
            ' placed in it.
            m_daErstellt_am = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : daMutiert_am
    ' Funktion : Property für daMutiert_am
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property daMutiert_am() As SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal value As SqlDateTime)
            ' Like the creation date, this is sent exactly as set, so the caller must update it
            ' before calling Update.
            m_daMutiert_am = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : iMutierer
    ' Funktion : Property für iMutierer
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property iMutierer() As SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal value As SqlInt32)
            ' This value is sent as an Int, with Null passed as NULL.
            m_iMutierer = value
        End Set
    End Property

    ' ------------------------------------------------------------------------------------------------------------------
    ' Name     : daGueltig_Bis
    ' Funktion : Property für daGueltig_Bis
    '
    ' Datum     Änderung
    ' 26.01.15  Erster Entwurf
    ' ------------------------------------------------------------------------------------------------------------------
    Public Property daGueltig_Bis() As SqlDateTime
        Get
            Return m_daGueltig_Bis
        End Get
        Set(ByVal value As SqlDateTime)
            ' Any SqlDateTime is accepted, including Null, which is sent as a NULL date.
            m_daGueltig_Bis = value
        End Set
    End Property

#End Region


End Class
End Namespace
