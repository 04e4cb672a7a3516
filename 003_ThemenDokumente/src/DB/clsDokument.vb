Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB

''' <summary>
''' One instance holds one Dokument record (without its content, which MyDocMgmt reads and writes).
''' Insert and Update send all fields, Delete and SelectOne only iDokumentNr; SelectOne copies the
''' found row back into the fields. Procedures pr_Dokument_Insert/Update/Delete/SelectOne/SelectAll.
''' </summary>
Public Class clsDokument
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' Key of the record: Execute passes it as an input to every operation except SelectAll, and
    ''' nothing in this class writes a key produced by Insert back into it.
    ''' </summary>
    Public Property iDokumentNr As SqlInt32
    Public Property iKeyValue As SqlInt32
    Public Property iDokType As SqlInt32
    Public Property iDokumenttypNr As SqlInt32
    Public Property sBezeichnung As SqlString
    Public Property sBeschreibung As SqlString
    Public Property sFilename As SqlString
    Public Property sOriginalFilename_incl_Path As SqlString
    Public Property sVersion As SqlString
    Public Property daVersionsdatum As SqlDateTime
    Public Property bAktiv As SqlBoolean
    Public Property daErstellt_am As SqlDateTime
    Public Property daMutiert_am As SqlDateTime
    Public Property iMutierer As SqlInt32
    Public Property iSpeichertypNr As SqlInt32

    ''' <summary>
    ''' Insert, Update and Delete either return True or throw; failures arrive only as the exception
    ''' from Execute.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Execute("Insert")
        Return True
    End Function

    Public Overrides Function Update() As Boolean
        Execute("Update")
        Return True
    End Function

    Public Overrides Function Delete() As Boolean
        Execute("Delete")
        Return True
    End Function

    Public Overrides Function SelectAll() As DataTable
        Return Execute("SelectAll")
    End Function

    Public Overrides Function SelectOne() As DataTable
        ' SelectOne sends only iDokumentNr and copies the first returned row into the properties;
        ' with no row every property keeps its previous value.
        Dim dtReturn As DataTable = Execute("SelectOne")
        If dtReturn.Rows.Count > 0 Then
            Dim r As DataRow = dtReturn.Rows(0)
            ' Each column maps DBNull to the matching SqlTypes Null, so a later Update sends it
            ' back as NULL.
            iKeyValue = If(IsDBNull(r("KeyValue")), SqlInt32.Null, CInt(r("KeyValue")))
            iDokType = If(IsDBNull(r("DokType")), SqlInt32.Null, CInt(r("DokType")))
            iDokumenttypNr = If(IsDBNull(r("DokumenttypNr")), SqlInt32.Null, CInt(r("DokumenttypNr")))
            sBezeichnung = If(IsDBNull(r("Bezeichnung")), SqlString.Null, CStr(r("Bezeichnung")))
            sBeschreibung = If(IsDBNull(r("Beschreibung")), SqlString.Null, CStr(r("Beschreibung")))
            sFilename = If(IsDBNull(r("Filename")), SqlString.Null, CStr(r("Filename")))
            sOriginalFilename_incl_Path = If(IsDBNull(r("OriginalFilename_incl_Path")), SqlString.Null, CStr(r("OriginalFilename_incl_Path")))
            sVersion = If(IsDBNull(r("Version")), SqlString.Null, CStr(r("Version")))
            daVersionsdatum = If(IsDBNull(r("Versionsdatum")), SqlDateTime.Null, CDate(r("Versionsdatum")))
            bAktiv = If(IsDBNull(r("Aktiv")), SqlBoolean.Null, CBool(r("Aktiv")))
            daErstellt_am = If(IsDBNull(r("Erstellt_am")), SqlDateTime.Null, CDate(r("Erstellt_am")))
            daMutiert_am = If(IsDBNull(r("Mutiert_am")), SqlDateTime.Null, CDate(r("Mutiert_am")))
            iMutierer = If(IsDBNull(r("Mutierer")), SqlInt32.Null, CInt(r("Mutierer")))
            iSpeichertypNr = If(IsDBNull(r("SpeichertypNr")), SqlInt32.Null, CInt(r("SpeichertypNr")))
        End If
        Return dtReturn
    End Function

    ''' <summary>
    ''' Runs pr_Dokument_&lt;sOperation&gt; on the object's connection (local, or the provider's with
    ''' its transaction) and returns its rows; a nonzero @iErrorCode raises an exception.
    ''' </summary>
    Private Function Execute(ByVal sOperation As String) As DataTable
        ' The operation name completes the procedure name, for example "Update" gives
        ' dbo.[pr_Dokument_Update]; the callers in this class pass only the five fixed names.
        Dim cmdToExecute As New SqlCommand("dbo.[pr_Dokument_" & sOperation & "]", m_scoMainConnection)
        cmdToExecute.CommandType = CommandType.StoredProcedure
        ' Named Dokument; SelectAll and SelectOne hand this table to their callers.
        Dim dtReturn As New DataTable("Dokument")
        Dim adapter As New SqlDataAdapter(cmdToExecute)
        Try
            If sOperation <> "SelectAll" Then cmdToExecute.Parameters.AddWithValue("@iDokumentNr", iDokumentNr)
            ' Only Insert and Update send the data fields, and Null SqlTypes values reach the
            ' procedure as NULL.
            If sOperation = "Insert" OrElse sOperation = "Update" Then
                With cmdToExecute.Parameters
                    .AddWithValue("@iKeyValue", iKeyValue)
                    .AddWithValue("@iDokType", iDokType)
                    .AddWithValue("@iDokumenttypNr", iDokumenttypNr)
                    .AddWithValue("@sBezeichnung", sBezeichnung)
                    .AddWithValue("@sBeschreibung", sBeschreibung)
                    .AddWithValue("@sFilename", sFilename)
                    .AddWithValue("@sOriginalFilename_incl_Path", sOriginalFilename_incl_Path)
                    .AddWithValue("@sVersion", sVersion)
                    .AddWithValue("@daVersionsdatum", daVersionsdatum)
                    .AddWithValue("@bAktiv", bAktiv)
                    .AddWithValue("@daErstellt_am", daErstellt_am)
                    .AddWithValue("@daMutiert_am", daMutiert_am)
                    .AddWithValue("@iMutierer", iMutierer)
                    .AddWithValue("@iSpeichertypNr", iSpeichertypNr)
                End With
            End If
            ' Declared Output, so the procedure sets it; m_iErrorCode only supplies an initial
            ' value.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A local connection is opened here and closed in Finally; a provider's connection is
            ' not opened here, and its transaction is attached only when one is pending.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' Fill leaves an already open connection open and opens and closes a closed one
            ' itself, so a provider connection works in either state.
            adapter.Fill(dtReturn)
            ' Output parameters are only filled once the result rows have been read, so the code
            ' is taken after Fill.
            m_iErrorCode = CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)
            ' Zero means success; any other code becomes an exception that the Catch below wraps,
            ' so callers see the clsDokument::operation message with this one as InnerException.
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_Dokument_" & sOperation & "' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If
            Return dtReturn
        Catch ex As Exception
            Throw New Exception("clsDokument::" & sOperation & "::Error occured.", ex)
        Finally
            ' Runs after the Return above and after a throw; only a connection the object owns is
            ' closed, and the provider's stays as it was.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            adapter.Dispose()
            cmdToExecute.Dispose()
        End Try
    End Function
End Class
End Namespace
