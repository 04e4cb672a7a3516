' Maps one row of the Massnahme table onto typed fields and moves it to and from the database
' through five stored procedures: insert, update, delete, select by key and select all. Each
' method builds its own SqlCommand, binds the fields as parameters and runs it on the inherited
' main connection. It then reads the output @iErrorCode and turns any nonzero value into an
' exception, and every failure is rethrown wrapped with the class and method name. The method
' opens and closes the connection itself only when the base class marks it as locally created.
' Otherwise the connection belongs to a provider, and any transaction it has pending is attached
' to the command. A usual sequence is to set iMassnahmeNr, call SelectOne to load the fields,
' change properties, then call Update; Insert instead receives the key from the database.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace db
               
    ''' <summary>
    ''' Holds one Massnahme row as SqlTypes fields and relies on the base class for the connection,
    ''' the connection provider, the last error code and the affected-row count that every method
    ''' here reads or writes.
    ''' </summary>
    Public Class clsMassnahme
        Inherits AssetMgmt.DB.clsDBInteractionBase

        'Standard
        'Deklaration der Felder zur Kapselung in Properties:
        Private m_bAktiv As SqlBoolean
        ''' <summary>
        ''' Every field here, like m_bAktiv above, is a SqlTypes structure whose default value is
        ''' Null, so a field never assigned is sent to the procedures as a database NULL rather than
        ''' as 0, an empty string or a minimum date.
        ''' </summary>
        Private m_daTermin As SqlDateTime
        Private m_daMutiert_am As SqlDateTime
        Private m_daZugewiesen As SqlDateTime                                
        Private m_daErstellt_am As SqlDateTime
        Private m_iAktueller_Verantwortlicher As SqlInt32
        Private m_iVerantwortlichNr As SqlInt32
        Private m_iVerantwortungIsINr As SqlInt32
        ''' <summary>
        ''' Row key: Insert overwrites it with the identity returned by the procedure, SelectOne
        ''' overwrites it from the result row, and Update, Delete and SelectOne send it as their
        ''' non-nullable input.
        ''' </summary>
        Private m_iMassnahmeNr As SqlInt32
        Private m_iMutierer As SqlInt32        
        Private m_iStatusNr As SqlInt32
        Private m_iMassnahmeplannr As SqlInt32

        ''' <summary>
        ''' Bound as VarChar with size 4096 in Insert and Update, so that size caps how much of the
        ''' text is transmitted.
        ''' </summary>
        Private m_sMassnahmeResultat As SqlString

#Region "Erweiterungen"
        'MassnahmeNr ist ein IDENTITY und wird von der Stored Procedure
        'retourniert und hier an die Klassen-Property weitergegeben.
        Public Overrides Function Insert() As Boolean

            ' The command is created outside the Try so that the Finally block can dispose it on
            ' every path, including when adding a parameter or opening the connection fails.
            Dim c As SqlCommand = New SqlCommand()
            c.CommandText = "dbo.[pr_Massnahme_Insert]"
            c.CommandType = CommandType.StoredProcedure
            ' The connection is only assigned here; whether it must be opened is decided after the
            ' parameters are in place.
            c.Connection = m_scoMainConnection

            Try

                'Parameters-Auflistung für das SqlCommand-Objekt c   
                c.Parameters.Add(New SqlParameter("@iMassnahmeplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeplannr))
                ' Each parameter uses the full constructor: name, SQL type, size, direction,
                ' nullable flag, precision 10 and scale 0 for integers, no source column, and the
                ' current field value, so a Null field reaches the procedure as NULL.
                c.Parameters.Add(New SqlParameter("@iStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iStatusNr))
                ' Same size as in Update, so a result text behaves identically on both paths.
                c.Parameters.Add(New SqlParameter("@sMassnahmeResultat", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sMassnahmeResultat))
                c.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daTermin))
                c.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                c.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                c.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                c.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                c.Parameters.Add(New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVerantwortlichNr))
                c.Parameters.Add(New SqlParameter("@iVerantwortungIsINr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVerantwortungIsINr))
                c.Parameters.Add(New SqlParameter("@iAktueller_Verantwortlicher", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAktueller_Verantwortlicher))
                c.Parameters.Add(New SqlParameter("@daZugewiesen", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daZugewiesen))
                ' Declared as Output so the procedure can hand back the identity it generated; the
                ' field is overwritten from this parameter once execution has finished.
                c.Parameters.Add(New SqlParameter("@iMassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeNr))
                ' Status channel of the procedure: zero means success and is checked below; any
                ' other value aborts the method.
                c.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))


                'Verbindung nur neu öffnen, wenn die Verbindung nicht schon anderweitig geöffnet ist:
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    ' Opened here only because this object created the connection, and closed
                    ' again in Finally, so each call is a complete open-execute-close cycle.
                    m_scoMainConnection.Open()
                Else
                    'Connection gehört in diesem Fall zu einem Connection-Provider.
                    'Bei Vorhandensein einer bestehenden Transaktion: diese dem Datarow-Objekt zuordnen:                    
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                        ' SqlClient refuses to run a command on a connection with a pending local
                        ' transaction unless the command carries that transaction, so attaching it
                        ' both avoids that error and makes the insert part of the caller's unit of
                        ' work.
                        c.Transaction = m_cpMainConnectionProvider.stCurrentTransaction                        
                    End If
                End If

                'OutputParameter haben keinen Wert, bevor Stored Procedure ausgeführt wurde.
                'Daher Abfrage erst nach Ausführung.
                m_iRowsAffected = c.ExecuteNonQuery()
                ' The identity value exists only after ExecuteNonQuery.
                m_iMassnahmeNr = CType(c.Parameters("@iMassnahmeNr").Value, SqlInt32)
                ' The value is converted to SqlInt32, then to Integer and back into a new
                ' SqlInt32; a NULL error code cannot pass the conversion to Integer, so it also
                ' ends in the Catch below.
                m_iErrorCode = New SqlInt32(CType(CType(c.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                'iErrorCode prüfen
                If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                    ' Thrown inside the Try, so the caller receives the wrapper from the Catch,
                    ' and this message with the code, for example "reported the ErrorCode: 1", is
                    ' found in its InnerException.
                    Throw New System.Exception("Stored Procedure 'pr_Massnahme_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                'Damit war der Insert für die Tabelle Massnahme erfolgreich. Die Stored 
                'Procedure hat bei dieser Tabelle keine Log-Trace-Einträge erzeugt.

                Return True

            Catch ex As System.Exception
                ' Every exception, including the error-code one above, is rewrapped with the
                ' original kept as InnerException; the method therefore returns True or throws and
                ' never returns False.
                Throw New System.Exception("clsMassnahme::Insert::Error occured.", ex)
                'Hinweis: keine lokale Fehlerbehandlung implementiert.
            Finally
                ' Connections owned by a provider are left open so further calls in the same
                ' transaction can keep using them.
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                ' Disposed after the connection is closed; the command does not own the
                ' connection, so this does not close a provider's connection.
                c.Dispose()
            End Try

        End Function

        'Bei Update muss die Massnahme_nr übergeben werden!
        Public Overrides Function Update() As Boolean

            ' Same structure as Insert, except that the key is an input and no identity is read
            ' back.
            Dim c As SqlCommand = New SqlCommand()
            c.CommandText = "dbo.[pr_Massnahme_Update]"
            c.CommandType = CommandType.StoredProcedure
            c.Connection = m_scoMainConnection

            Try

                'Parameters-Auflistung für das SqlCommand-Objekt c
                c.Parameters.Add(New SqlParameter("@iMassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeNr))
                ' The key in the preceding parameter is the only one marked not nullable. Every
                ' field is sent, not only changed ones, so whatever the fields hold, including
                ' Null for fields never set or loaded, is what the procedure receives.
                c.Parameters.Add(New SqlParameter("@iMassnahmeplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeplannr))
                c.Parameters.Add(New SqlParameter("@iStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iStatusNr))
                c.Parameters.Add(New SqlParameter("@sMassnahmeResultat", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sMassnahmeResultat))
                c.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daTermin))
                c.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                c.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                c.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                c.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                c.Parameters.Add(New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVerantwortlichNr))
                c.Parameters.Add(New SqlParameter("@iVerantwortungIsINr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iVerantwortungIsINr))
                c.Parameters.Add(New SqlParameter("@iAktueller_Verantwortlicher", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAktueller_Verantwortlicher))
                c.Parameters.Add(New SqlParameter("@daZugewiesen", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daZugewiesen))
                ' Only the error code is an output here; the key keeps the value it had before the
                ' call.
                c.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                'Verbindung nur neu öffnen, wenn die Verbindung nicht schon anderweitig geöffnet ist:
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    ' Local connection: opened here and closed in Finally.
                    m_scoMainConnection.Open()
                Else
                    'Connection gehört in diesem Fall zu einem Connection-Provider.
                    'Bei Vorhandensein einer bestehenden Transaktion: diese dem Datarow-Objekt zuordnen:                    
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                        ' Attaching the provider's pending transaction keeps the update inside it;
                        ' without this SqlClient would reject the command.
                        c.Transaction = m_cpMainConnectionProvider.stCurrentTransaction                        
                    End If
                End If

                'OutputParameter haben keinen Wert, bevor Stored Procedure ausgeführt wurde.
                'Daher Abfrage erst nach Ausführung.
                m_iRowsAffected = c.ExecuteNonQuery()                
                ' m_iRowsAffected is stored but not checked, so an update that matched no row
                ' still returns True as long as the procedure reports error code 0.
                m_iErrorCode = New SqlInt32(CType(CType(c.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                'iErrorCode prüfen
                If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                    ' Caught by the Catch below and delivered to the caller as the InnerException
                    ' of the Update wrapper.
                    Throw New System.Exception("Stored Procedure 'pr_Massnahme_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                'Damit war der Update für die Tabelle Massnahme erfolgreich. Die Stored 
                'Procedure hat bei dieser Tabelle keine Log-Trace-Einträge erzeugt.


                Return True

            Catch ex As System.Exception
                ' The original exception stays available as InnerException; as with Insert, no
                ' path returns False.
                Throw New System.Exception("clsMassnahme::Update::Error occured.", ex)
            Finally
                ' Provider connections stay open for following calls.
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                c.Dispose()
            End Try

        End Function
        
        ''' <summary>
        ''' Needs only the key; the other fields are neither sent nor cleared, so the object still
        ''' holds the deleted row's values after success.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim c As SqlCommand = New SqlCommand
            c.CommandText = "dbo.[pr_Massnahme_Delete]"
            c.CommandType = CommandType.StoredProcedure
            c.Connection = m_scoMainConnection

            Try
                'Parameters-Auflistung für das SqlCommand-Objekt c
                c.Parameters.Add(New SqlParameter("@iMassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeNr))
                ' Output error code, read after execution as in the other methods.
                c.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                'Verbindung nur neu öffnen, wenn die Verbindung nicht schon anderweitig geöffnet ist:
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    ' Opened only for a locally created connection, matching the Close in Finally.
                    m_scoMainConnection.Open()
                Else
                    'Connection gehört in diesem Fall zu einem Connection-Provider.
                    'Bei Vorhandensein einer bestehenden Transaktion: diese dem Datarow-Objekt zuordnen:                    
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                        ' The delete joins the provider's pending transaction, so a later rollback
                        ' by the provider can undo it.
                        c.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                'OutputParameter haben keinen Wert, bevor Stored Procedure ausgeführt wurde.
                'Daher Abfrage erst nach Ausführung.
                m_iRowsAffected = c.ExecuteNonQuery()            
                ' A NULL code fails this conversion and is reported through the Catch like any
                ' other error.
                m_iErrorCode = New SqlInt32(CType(CType(c.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                'iErrorCode prüfen
                If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                    ' Nonzero codes abort; m_iRowsAffected has already been updated at this point.
                    Throw New System.Exception("Stored Procedure 'pr_Massnahme_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                'Damit war der Delete für die Tabelle Massnahme erfolgreich. Die Stored 
                'Procedure hat bei dieser Tabelle keine Log-Trace-Einträge erzeugt.

                Return True

            Catch ex As System.Exception
                ' Rewrapped with the original as InnerException.
                Throw New System.Exception("clsMassnahme::Delete::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal = True Then
                    ' Only locally created connections are closed here.
                    m_scoMainConnection.Close()
                End If
                c.Dispose()
            End Try

        End Function
#End Region

        
        ''' <summary>
        ''' Fetches the row whose key is m_iMassnahmeNr into a DataTable, copies its first row into
        ''' the fields and returns the table to the caller.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim c As SqlCommand = New SqlCommand
            c.CommandText = "dbo.[pr_Massnahme_SelectOne]"
            c.CommandType = CommandType.StoredProcedure
            ' The table is named after the entity, so callers that merge or bind it see the name
            ' Massnahme.
            Dim t As DataTable = New DataTable("Massnahme")
            ' The adapter runs the command through Fill; because a local connection is opened
            ' beforehand, Fill leaves it open and Finally closes it.
            Dim a As SqlDataAdapter = New SqlDataAdapter(c)
            c.Connection = m_scoMainConnection

            Try

                ' The key must be set before calling, since it is the only input the procedure
                ' receives besides the error-code output.
                c.Parameters.Add(New SqlParameter("@iMassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMassnahmeNr))
                c.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                'Verbindung nur neu öffnen, wenn die Verbindung nicht schon anderweitig geöffnet ist:
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    ' Opening before Fill keeps connection handling the same as in the other
                    ' methods.
                    m_scoMainConnection.Open()
                Else
                    'Connection gehört in diesem Fall zu einem Connection-Provider.
                    'Bei Vorhandensein einer bestehenden Transaktion: diese dem Datarow-Objekt zuordnen:                    
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                        ' Fill executes this command, so the pending transaction must be attached
                        ' before Fill runs.
                        c.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                'Command ausführen
                a.Fill(t)                
                ' Output parameters are only filled once the result reader is closed, which Fill
                ' does before returning, so the code is read here and not earlier.
                m_iErrorCode = New SqlInt32(CType(CType(c.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                'iErrorCode prüfen
                If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                    ' A nonzero code aborts before any field is overwritten, so the object keeps
                    ' its previous values.
                    Throw New System.Exception("Stored Procedure 'pr_Massnahme_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                'Wenn Daten geliefert wurden, Properties setzen mit Einträgen aus der Datatable
                If (t.Rows.Count > 0) Then

                    ' Only the first row is used. MassnahmeNr has no DBNull check, unlike every
                    ' column after it, so a NULL key in the result fails the CInt conversion and
                    ' ends in the Catch.
                    m_iMassnahmeNr = New SqlInt32(CInt(t.Rows(0)("MassnahmeNr")))
                    ' Each nullable column follows the same pattern: DBNull becomes the Null of
                    ' the field's SqlType, anything else is converted and wrapped; for example, a
                    ' NULL Massnahmeplannr leaves m_iMassnahmeplannr with IsNull = True rather
                    ' than 0.
                    If (t.Rows(0)("Massnahmeplannr") Is DBNull.Value) Then
                        m_iMassnahmeplannr = SqlInt32.Null
                    Else
                        m_iMassnahmeplannr = New SqlInt32(CInt(t.Rows(0)("Massnahmeplannr")))
                    End If
                    If (t.Rows(0)("StatusNr") Is DBNull.Value) Then
                        m_iStatusNr = SqlInt32.Null
                    Else
                        m_iStatusNr = New SqlInt32(CInt(t.Rows(0)("StatusNr")))
                    End If
                    If (t.Rows(0)("MassnahmeResultat") Is DBNull.Value) Then
                        m_sMassnahmeResultat = SqlString.Null
                    Else
                        ' CStr keeps the text unchanged; an empty string stays an empty SqlString
                        ' and does not become Null.
                        m_sMassnahmeResultat = New SqlString(CStr(t.Rows(0)("MassnahmeResultat")))
                    End If                                     
                    If (t.Rows(0)("Termin") Is DBNull.Value) Then
                        m_daTermin = SqlDateTime.Null
                    Else
                        ' SqlDateTime only accepts dates in the SQL datetime range, so a value
                        ' outside it would throw here and be wrapped by the Catch.
                        m_daTermin = New SqlDateTime(CDate(t.Rows(0)("Termin")))
                    End If
                    If (t.Rows(0)("Aktiv") Is DBNull.Value) Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        ' A bit column arrives as Boolean; CBool also accepts numeric values,
                        ' where any nonzero number gives True.
                        m_bAktiv = New SqlBoolean(CBool(t.Rows(0)("Aktiv")))
                    End If
                    If (t.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = New SqlDateTime(CDate(t.Rows(0)("Erstellt_am")))
                    End If
                    If (t.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlDateTime(CDate(t.Rows(0)("Mutiert_am")))
                    End If
                    If (t.Rows(0)("Mutierer") Is DBNull.Value) Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        ' Same DBNull-to-Null mapping as the other integer columns.
                        m_iMutierer = New SqlInt32(CInt(t.Rows(0)("Mutierer")))
                    End If
                    If (t.Rows(0)("VerantwortlichNr") Is DBNull.Value) Then
                        m_iVerantwortlichNr = SqlInt32.Null
                    Else
                        m_iVerantwortlichNr = New SqlInt32(CInt(t.Rows(0)("VerantwortlichNr")))
                    End If
                    If (t.Rows(0)("VerantwortungIsINr") Is DBNull.Value) Then
                        m_iVerantwortungIsINr = SqlInt32.Null
                    Else
                        ' Column and field keep the same mixed-case spelling, which the string
                        ' lookup must match exactly.
                        m_iVerantwortungIsINr = New SqlInt32(CInt(t.Rows(0)("VerantwortungIsINr")))
                    End If
                    If (t.Rows(0)("Aktueller_Verantwortlicher") Is DBNull.Value) Then
                        m_iAktueller_Verantwortlicher = SqlInt32.Null
                    Else
                        m_iAktueller_Verantwortlicher = New SqlInt32(CInt(t.Rows(0)("Aktueller_Verantwortlicher")))
                    End If
                    If (t.Rows(0)("Zugewiesen") Is DBNull.Value) Then
                        m_daZugewiesen = SqlDateTime.Null
                    Else
                        ' Last mapped column; after this every field except the key reflects the
                        ' row, including columns that were NULL.
                        m_daZugewiesen = New SqlDateTime(CDate(t.Rows(0)("Zugewiesen")))
                    End If

                End If

                ' When no row matched, the fields keep whatever values they had before the call,
                ' so the returned table's Rows.Count is the only sign of a miss.
                Return t

            Catch ex As System.Exception
                ' Rewrapped with the original as InnerException; the table is not returned on
                ' failure.
                Throw New System.Exception("clsMassnahme::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                ' Command and adapter are both disposed; the returned DataTable stays usable
                ' because it holds its own copy of the rows.
                c.Dispose()
                a.Dispose()
            End Try

        End Function

        
        ''' <summary>
        ''' Returns every row the procedure yields as a DataTable and, unlike SelectOne, leaves all
        ''' fields of this object untouched.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim c As SqlCommand = New SqlCommand
            c.CommandText = "dbo.[pr_Massnahme_SelectAll]"
            c.CommandType = CommandType.StoredProcedure
            Dim t As DataTable = New DataTable("Massnahme")
            ' The adapter wraps the command, and Fill both executes it and reads the rows.
            Dim a As SqlDataAdapter = New SqlDataAdapter(c)
            c.Connection = m_scoMainConnection

            Try

                'Parameters-Auflistung für das SqlCommand-Objekt c                
                c.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                'Verbindung nur neu öffnen, wenn die Verbindung nicht schon anderweitig geöffnet ist:
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    ' Opened only for a locally created connection, so Fill finds it open and does
                    ' not close it itself.
                    m_scoMainConnection.Open()
                Else
                    'Connection gehört in diesem Fall zu einem Connection-Provider.
                    'Bei Vorhandensein einer bestehenden Transaktion: diese dem Datarow-Objekt zuordnen:                    
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                        ' Fill runs under the provider's pending transaction when one exists.
                        c.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                'Command ausführen
                a.Fill(t)                
                ' Read after Fill, when the output parameter has been populated.
                m_iErrorCode = New SqlInt32(CType(CType(c.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                'iErrorCode prüfen
                If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                    ' A nonzero code discards the filled table; the caller only gets the
                    ' exception.
                    Throw New System.Exception("Stored Procedure 'pr_Massnahme_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                ' Rows are returned as delivered; an empty table is a valid result, not an error.
                Return t

            Catch ex As System.Exception
                ' Rewrapped with the original as InnerException.
                Throw New System.Exception("clsMassnahme::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Close()
                End If
                c.Dispose()
                ' The adapter is disposed last, after the command it wraps.
                a.Dispose()
            End Try

        End Function
        
        ''' <summary>
        ''' The only property that rejects Null: assigning SqlInt32.Null throws
        ''' ArgumentOutOfRangeException, while, for example, iStatusNr accepts Null and passes it on
        ''' as NULL.
        ''' </summary>
        Public Property iMassnahmeNr() As SqlInt32
            Get
                Return m_iMassnahmeNr
            End Get
            Set(ByVal Value As SqlInt32)
                If (Value.IsNull = True) Then
                    Throw New ArgumentOutOfRangeException("iMassnahmeNr", "iMassnahmeNr can't be NULL")
                Else
                    m_iMassnahmeNr = Value
                End If
            End Set
        End Property        
        
        ''' <summary>
        ''' Plain pass-through; assigning it changes nothing in the database until Insert or Update
        ''' runs.
        ''' </summary>
        Public Property iMassnahmeplannr() As SqlInt32
            Get
                Return m_iMassnahmeplannr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iMassnahmeplannr = Value
            End Set
        End Property
        ''' <summary>
        ''' Any value, including Null, is accepted and sent unchecked by Insert and Update.
        ''' </summary>
        Public Property iStatusNr() As SqlInt32
            Get
                Return m_iStatusNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iStatusNr = Value
            End Set
        End Property
        ''' <summary>
        ''' Text longer than 4096 characters is accepted here; the parameter size in Insert and
        ''' Update limits what is transmitted.
        ''' </summary>
        Public Property sMassnahmeResultat() As SqlString
            Get
                Return m_sMassnahmeResultat
            End Get
            Set(ByVal Value As SqlString)
                m_sMassnahmeResultat = Value
            End Set
        End Property
        ''' <summary>
        ''' Null is allowed and becomes a NULL Termin on the next write.
        ''' </summary>
        Public Property daTermin() As SqlDateTime
            Get
                Return m_daTermin
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daTermin = Value
            End Set
        End Property
        ''' <summary>
        ''' SqlBoolean keeps three states, so Null is distinct from False when written.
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
        ''' Set like any other column: Insert and Update send exactly the value held here.
        ''' </summary>
        Public Property daErstellt_am() As SqlDateTime
            Get
                Return m_daErstellt_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daErstellt_am = Value                
            End Set
        End Property
        ''' <summary>
        ''' Set by the caller; no method in this class fills it in.
        ''' </summary>
        Public Property daMutiert_am() As SqlDateTime
            Get
                Return m_daMutiert_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daMutiert_am = Value
            End Set
        End Property
        ''' <summary>
        ''' Sent with Insert and Update as given; the class does not set it itself.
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
        ''' Null is accepted and sent as NULL.
        ''' </summary>
        Public Property iVerantwortlichNr() As SqlInt32
            Get
                Return m_iVerantwortlichNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iVerantwortlichNr = Value
            End Set
        End Property

        ''' <summary>
        ''' Null is accepted and sent as NULL; SelectOne overwrites it from the row.
        ''' </summary>
        Public Property iVerantwortungIsINr() As SqlInt32
            Get
                Return m_iVerantwortungIsINr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iVerantwortungIsINr = Value
            End Set
        End Property

        ''' <summary>
        ''' Independent of iVerantwortlichNr in this class; each is stored and sent separately.
        ''' </summary>
        Public Property iAktueller_Verantwortlicher() As SqlInt32
            Get
                Return m_iAktueller_Verantwortlicher
            End Get
            Set(ByVal Value As SqlInt32)
                m_iAktueller_Verantwortlicher = Value
            End Set
        End Property
        ''' <summary>
        ''' Like the other date fields, a value outside the SQL datetime range cannot be held by
        ''' SqlDateTime.
        ''' </summary>
        Public Property daZugewiesen() As SqlDateTime
            Get
                Return m_daZugewiesen
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daZugewiesen = Value
            End Set
        End Property


    End Class

End Namespace
