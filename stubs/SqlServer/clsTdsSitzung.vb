' Stand-in for Microsoft SQL Server (see modSqlServer.vb): one client connection. It speaks TDS 7.4
' to System.Data.SqlClient and hands every request on to its own MariaDB session; every answer
' comes from MariaDB. The token and type coding is in clsTdsSitzung.Typen.vb.
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Partial Friend Class clsTdsSitzung
    Private Shared ReadOnly s_rxOptionen As New Regex("\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\b\s*;?", RegexOptions.IgnoreCase)
    Private Shared ReadOnly s_rxTsql As New Regex("\bconvert\s*\(\s*datetime\s*,\s*('(?:[^']|'')*')\s*,\s*104\s*\)|'(?:[^']|'')*'|(?:\[dbo\]|\bdbo)\.|\[([^\]]*)\]", RegexOptions.IgnoreCase)

    Private ReadOnly m_oClient As TcpClient
    Private ReadOnly m_oStrom As NetworkStream
    Private m_oMySql As MySqlConnection
    Private m_bFmtOnly As Boolean      ' SET FMTONLY ON: result sets without rows
    Private m_bBrowse As Boolean       ' SET NO_BROWSETABLE ON: base tables, base columns, keys
    Private m_bEnde As Boolean
    Private m_lTransaktion As Long
    Private m_lLetzteTransaktion As Long

    Public Sub New(oClient As TcpClient)
        m_oClient = oClient
        m_oStrom = oClient.GetStream()
        m_w = New BinaryWriter(m_oAus)
    End Sub

    Public Sub Lauf()
        Try
            Dim iTyp, iStatus As Integer
            Do Until m_bEnde OrElse Not Empfangen(iTyp, iStatus)
                If (iStatus And &H18) <> 0 Then m_bFmtOnly = False : m_bBrowse = False   ' reset of a pooled connection
                Select Case iTyp
                    Case &H12 : Prelogin()
                    Case &H10 : Anmelden()
                    Case 1 : Stapel()
                    Case 3 : Prozeduraufruf()
                    Case 14 : Transaktion()
                    ' An attention request only gets its acknowledging DONE here. Each request
                    ' runs to the end before the next packet is read, so nothing is cancelled,
                    ' unlike SQL Server, which stops the running request.
                    Case 6 : Done(&HFD, &H20, 0, 0)
                End Select
                Senden()
            Loop
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        Finally
            m_oClient.Close()
            If m_oMySql IsNot Nothing Then m_oMySql.Dispose()
        End Try
    End Sub

    Private Sub Prelogin()
        ' VERSION 11.0, ENCRYPTION 2 (not supported), INSTOPT 0, MARS 0
        m_w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                              11, 0, 0, 0, 0, 0, 2, 0, 0})
    End Sub

    Private Sub Anmelden()
        m_iPaketgroesse = BitConverter.ToInt32(m_e, 8)
        Dim sBenutzer = LoginText(40)
        Dim bKennwort = Enumerable.Range(BitConverter.ToUInt16(m_e, 44), BitConverter.ToUInt16(m_e, 46) * 2).Select(
            Function(i)
                Dim x = m_e(i) Xor &HA5
                Return CByte(((x << 4) Or (x >> 4)) And &HFF)
            End Function).ToArray()
        Dim oEinstellungen As New MySqlConnectionStringBuilder With {.Server = "127.0.0.1", .Port = iDbPort,
            .UserID = sBenutzer, .Password = Encoding.Unicode.GetString(bKennwort), .Database = LoginText(68),
            .AllowUserVariables = True, .GuidFormat = MySqlGuidFormat.None, .Pooling = False, .DefaultCommandTimeout = 0}
        Try
            m_oMySql = New MySqlConnection(oEinstellungen.ConnectionString)
            m_oMySql.Open()
        Catch ex As Exception
            Fehler(18456, "Login failed for user '" & sBenutzer & "'. " & ex.Message, 14)
            Done(&HFD, 2, 0, 0)
            m_bEnde = True
            Return
        End Try
        EnvText(1, m_oMySql.Database, "")
        Token(&HE3, Sub()
                        m_w.Write(CByte(7)) : m_w.Write(CByte(5)) : m_w.Write(s_bKollation) : m_w.Write(CByte(0))
                    End Sub)
        EnvText(4, CStr(m_iPaketgroesse), CStr(m_iPaketgroesse))
        Token(&HAD, Sub()
                        m_w.Write(New Byte() {1, &H74, 0, 0, 4})
                        BVarchar("SQL Server stand-in (MariaDB)")
                        m_w.Write(New Byte() {11, 0, 0, 0})
                    End Sub)
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub Stapel()
        m_p = BitConverter.ToInt32(m_e, 0)
        Dim lAnzahl As Long = -1
        If Stapeltext(Encoding.Unicode.GetString(m_e, m_p, m_e.Length - m_p), New clsParameter() {}, &HFD, lAnzahl) Then
            Done(&HFD, If(lAnzahl >= 0, &H10, 0), 0, Math.Max(lAnzahl, 0))
        Else
            Done(&HFD, 2, 0, 0)
        End If
    End Sub

    ' SQL text: the SET FMTONLY / NO_BROWSETABLE options that SqlClient puts around schema
    ' requests are kept here; every piece between them goes to MariaDB with the parameters.
    Private Function Stapeltext(sText As String, oParameter As IEnumerable(Of clsParameter), iToken As Byte, ByRef lAnzahl As Long) As Boolean
        Dim sTeile = s_rxOptionen.Split(sText)
        For i = 0 To sTeile.Length - 1 Step 3
            If i > 0 Then
                Dim bAn = sTeile(i - 1).ToUpper() = "ON"
                If sTeile(i - 2).ToUpper() = "FMTONLY" Then m_bFmtOnly = bAn Else m_bBrowse = bAn
            End If
            Dim sSql = sTeile(i)
            If Regex.IsMatch(sSql, "[^\s;]") AndAlso Not Ausfuehren(
                Function()
                    Dim cmd As New MySqlCommand(Uebersetze(sSql), m_oMySql)
                    For Each p In oParameter
                        cmd.Parameters.AddWithValue(p.sName, p.oWert)
                    Next
                    Return cmd
                End Function, iToken, lAnzahl) Then Return False
        Next
        Return True
    End Function

    ' RPC: sp_executesql (parameterised text) or a procedure.
    Private Sub Prozeduraufruf()
        m_p = BitConverter.ToInt32(m_e, 0)
        Dim iLaenge = LUShort(), sName As String
        If iLaenge = &HFFFF Then sName = If(LUShort() = 10, "sp_executesql", "?") Else sName = LText(iLaenge)
        sName = Uebersetze(sName).Replace("`", "")
        LUShort()
        Dim oParameter As New List(Of clsParameter), lAnzahl As Long = -1, bOk As Boolean
        Try
            While m_p < m_e.Length
                oParameter.Add(LiesParameter())
            End While
        Catch ex As Exception
            Fehler(50000, ex.Message, 16)
            Done(&HFE, 2, 0, 0)
            Return
        End Try
        If sName.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim bFmtOnly = m_bFmtOnly, bBrowse = m_bBrowse   ' SET options in sp_executesql end with it
            bOk = Stapeltext(CStr(oParameter(0).oWert), oParameter.Skip(2), &HFF, lAnzahl)
            m_bFmtOnly = bFmtOnly : m_bBrowse = bBrowse
        Else
            bOk = Ausfuehren(Function() Prozedur(sName, oParameter), &HFF, lAnzahl)
        End If
        If Not bOk Then Done(&HFE, 2, 0, 0) : Return
        If lAnzahl >= 0 Then Done(&HFF, &H11, 0, lAnzahl)
        ' The return status is always 0 here, whereas SQL Server sends the value the procedure
        ' returned.
        m_w.Write(CByte(&H79)) : m_w.Write(0)
        For i = 0 To oParameter.Count - 1
            Dim p = oParameter(i)
            If p.oZiel Is Nothing OrElse p.oZiel.Direction = ParameterDirection.Input Then Continue For
            m_w.Write(CByte(&HAC)) : m_w.Write(CUShort(i)) : BVarchar(p.sName)
            m_w.Write(CByte(1)) : m_w.Write(0) : m_w.Write(CUShort(0))
            TypInfo(p.t)
            Wert(p.t, p.oZiel.Value)
        Next
        Done(&HFE, 0, 0, 0)
    End Sub

    ' The procedure's declared parameters (MariaDB's information_schema) take the call's values by
    ' name, without @ and ignoring case; one the call leaves out is NULL.
    Private Function Prozedur(sName As String, oParameter As List(Of clsParameter)) As MySqlCommand
        Dim cmd As New MySqlCommand(sName, m_oMySql) With {.CommandType = CommandType.StoredProcedure}
        MySqlCommandBuilder.DeriveParameters(cmd)
        For Each oZiel As MySqlParameter In cmd.Parameters
            oZiel.Value = DBNull.Value
        Next
        For Each p In oParameter
            p.oZiel = cmd.Parameters.Cast(Of MySqlParameter).FirstOrDefault(
                Function(x) String.Equals(x.ParameterName.TrimStart("@"c), p.sName.TrimStart("@"c), StringComparison.OrdinalIgnoreCase))
            If p.oZiel Is Nothing Then Throw New ArgumentException(p.sName & " is not a parameter for procedure " & sName & ".")
            p.oZiel.Value = p.oWert
        Next
        Return cmd
    End Function

    ' Transaction manager request: begin (5), commit (7), rollback (8).
    Private Sub Transaktion()
        m_p = BitConverter.ToInt32(m_e, 0)
        Dim iArt = LUShort(), sBefehl As String, lAnzahl As Long
        ' Only begin, commit and rollback are handled. The isolation level and transaction name
        ' that a begin request can carry are not read, and other requests, such as save points,
        ' get an error here, unlike SQL Server.
        Select Case iArt
            Case 5 : sBefehl = "START TRANSACTION"
            Case 7 : sBefehl = "COMMIT"
            Case 8 : sBefehl = "ROLLBACK"
            Case Else
                Fehler(50000, "Transaction manager request " & iArt & " is not supported.", 16)
                Done(&HFD, 2, 0, 0)
                Return
        End Select
        If Not Ausfuehren(Function() New MySqlCommand(sBefehl, m_oMySql), &HFD, lAnzahl) Then Done(&HFD, 2, 0, 0) : Return
        Dim lAlt = m_lTransaktion
        ' Transaction descriptors here are a per-connection counter starting at 1, not SQL
        ' Server's own descriptors.
        If iArt = 5 Then m_lLetzteTransaktion += 1 : m_lTransaktion = m_lLetzteTransaktion Else m_lTransaktion = 0
        Token(&HE3, Sub()
                        m_w.Write(CByte(If(iArt = 5, 8, If(iArt = 7, 9, 10))))
                        Transaktionswert(m_lTransaktion)
                        Transaktionswert(lAlt)
                    End Sub)
        Done(&HFD, 0, 0, 0)
    End Sub

    ' Runs one MariaDB command and writes its result sets; an error becomes an ERROR token.
    Private Function Ausfuehren(erzeuge As Func(Of MySqlCommand), iToken As Byte, ByRef lAnzahl As Long) As Boolean
        m_w.Flush()
        Dim lStart = m_oAus.Length
        Try
            Dim cmd = erzeuge()
            cmd.CommandTimeout = 0
            Using r = cmd.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then Ergebnis(r, iToken)
                Loop While r.NextResult()
                If r.RecordsAffected >= 0 Then lAnzahl = Math.Max(lAnzahl, 0) + r.RecordsAffected
            End Using
            Return True
        Catch ex As Exception
            m_w.Flush()
            m_oAus.SetLength(lStart)
            Fehler(If(TryCast(ex, MySqlException)?.Number, 50000), ex.Message, 16)
            Return False
        End Try
    End Function

    ' T-SQL into MariaDB's form: [x] becomes `x`, dbo. is dropped, convert(datetime,'dd.mm.yyyy hh:mm:ss',104)
    ' becomes STR_TO_DATE; string literals keep their backslashes.
    Private Shared Function Uebersetze(sSql As String) As String
        Return s_rxTsql.Replace(sSql, Function(m) If(m.Groups(1).Success, "STR_TO_DATE(" & m.Groups(1).Value.Replace("\", "\\") & ",'%d.%m.%Y %H:%i:%s')",
                                                    If(m.Value.StartsWith("'"), m.Value.Replace("\", "\\"),
                                                    If(m.Groups(2).Success, "`" & m.Groups(2).Value & "`", ""))))
    End Function
End Class
