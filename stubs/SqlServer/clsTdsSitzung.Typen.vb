' Stand-in for Microsoft SQL Server (see modSqlServer.vb): TDS packets, tokens, and the coding of
' types and values (int, smallint, tinyint, bigint, bit, float, datetime, decimal, char/varchar/
' text, nchar/nvarchar/ntext, binary/varbinary/image, each also NULL).
Imports System.Data.Common
Imports System.Globalization

Partial Friend Class clsTdsSitzung
    ' SQL_Latin1_General_CP1_CI_AS: varchar data is code page 1252
    Private Shared ReadOnly s_bKollation As Byte() = {9, 4, &HD0, 0, &H34}
    Private Shared ReadOnly s_oAnsi As Encoding = Encoding.GetEncoding(1252)

    Private m_e As Byte()                     ' the message received
    Private m_p As Integer                    ' read position in m_e
    Private ReadOnly m_oAus As New MemoryStream
    Private m_w As BinaryWriter               ' writes the answer into m_oAus
    Private m_iPaketgroesse As Integer = 4096

    Private Function Empfangen(ByRef iTyp As Integer, ByRef iStatus As Integer) As Boolean
        Dim oNachricht As New MemoryStream, bKopf(7) As Byte, bErstes = True
        Do
            If Not Lies(bKopf) Then Return False
            If bErstes Then iTyp = bKopf(0) : iStatus = bKopf(1) : bErstes = False
            Dim bTeil(bKopf(2) * 256 + bKopf(3) - 9) As Byte
            If Not Lies(bTeil) Then Return False
            oNachricht.Write(bTeil, 0, bTeil.Length)
        Loop Until (bKopf(1) And 1) = 1
        m_e = oNachricht.ToArray()
        m_p = 0
        Return True
    End Function

    Private Function Lies(b As Byte()) As Boolean
        Try
            m_oStrom.ReadExactly(b, 0, b.Length)
            Return True
        Catch ex As IOException
            Return False
        End Try
    End Function

    Private Sub Senden()
        m_w.Flush()
        Dim b = m_oAus.ToArray(), iPos = 0, iNr = 1
        m_oAus.SetLength(0)
        Do While iPos < b.Length
            Dim n = Math.Min(m_iPaketgroesse - 8, b.Length - iPos)
            ' Bytes 4 and 5 of each header, the SPID, stay 0 here. SQL Server puts the session's
            ' SPID into every response packet.
            Dim bKopf As Byte() = {4, If(iPos + n = b.Length, 1, 0), (n + 8) \ 256, (n + 8) Mod 256, 0, 0, iNr Mod 256, 0}
            m_oStrom.Write(bKopf, 0, 8)
            m_oStrom.Write(b, iPos, n)
            iPos += n : iNr += 1
        Loop
    End Sub

    ' --- reading the request ---
    Private Function LByte() As Integer
        m_p += 1 : Return m_e(m_p - 1)
    End Function

    Private Function LUShort() As Integer
        m_p += 2 : Return BitConverter.ToUInt16(m_e, m_p - 2)
    End Function

    Private Function LInt() As Integer
        m_p += 4 : Return BitConverter.ToInt32(m_e, m_p - 4)
    End Function

    Private Function LBytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(m_e, m_p, b, 0, n)
        m_p += n
        Return b
    End Function

    Private Function LText(iZeichen As Integer) As String
        m_p += 2 * iZeichen : Return Encoding.Unicode.GetString(m_e, m_p - 2 * iZeichen, 2 * iZeichen)
    End Function

    Private Function LoginText(iFeld As Integer) As String
        Return Encoding.Unicode.GetString(m_e, BitConverter.ToUInt16(m_e, iFeld), BitConverter.ToUInt16(m_e, iFeld + 2) * 2)
    End Function

    Private Function LPlp() As Byte()
        m_p += 8
        If BitConverter.ToInt64(m_e, m_p - 8) = -1 Then Return Nothing
        Dim o As New MemoryStream
        Do
            Dim n = LInt()
            If n = 0 Then Return o.ToArray()
            o.Write(m_e, m_p, n) : m_p += n
        Loop
    End Function

    ' One RPC parameter: name, status, TYPE_INFO, value.
    Private Function LiesParameter() As clsParameter
        Dim p As New clsParameter With {.sName = LText(LByte())}
        LByte()
        Dim t As New clsSpalte With {.sName = p.sName, .iTyp = LByte()}
        p.t = t
        Dim b As Byte() = Nothing, n As Integer
        Select Case t.iTyp
            Case &H26, &H68, &H6D, &H6F
                t.iLaenge = LByte() : n = LByte()
                If n > 0 Then p.oWert = FesterWert(t.iTyp, n)
                m_p += n
            Case &H6A, &H6C
                t.iLaenge = LByte() : t.iPraezision = LByte() : t.iSkala = LByte() : n = LByte()
                If n > 0 Then
                    Dim m(15) As Byte
                    Array.Copy(m_e, m_p + 1, m, 0, n - 1)
                    p.oWert = New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), m_e(m_p) = 0, CByte(t.iSkala))
                End If
                m_p += n
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                t.iLaenge = LUShort()
                If t.iTyp <> &HA5 AndAlso t.iTyp <> &HAD Then m_p += 5
                If t.iLaenge = &HFFFF Then
                    b = LPlp()
                Else
                    n = LUShort()
                    If n <> &HFFFF Then b = LBytes(n)
                End If
                p.oWert = Dekodiere(t.iTyp, b)
            Case &H22, &H23, &H63   ' image, text, ntext: answered as their (max) successors
                m_p += If(t.iTyp = &H22, 4, 9)
                n = LInt()
                If n >= 0 Then b = LBytes(n)
                t.iTyp = If(t.iTyp = &H22, &HA5, If(t.iTyp = &H23, &HA7, &HE7))
                t.iLaenge = &HFFFF
                p.oWert = Dekodiere(t.iTyp, b)
            Case Else
                ' Parameter types not handled above, such as uniqueidentifier, datetime2 or the
                ' date and time types, end the call with an error here. SQL Server accepts them.
                Throw New NotSupportedException("TDS type 0x" & Hex(t.iTyp) & " of parameter " & p.sName & " is not supported.")
        End Select
        Return p
    End Function

    Private Function FesterWert(iTyp As Integer, n As Integer) As Object
        Select Case iTyp
            Case &H68 : Return m_e(m_p) <> 0
            Case &H6D : If n = 4 Then Return BitConverter.ToSingle(m_e, m_p) Else Return BitConverter.ToDouble(m_e, m_p)
            Case &H6F : Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(m_e, m_p)).AddTicks(CLng(BitConverter.ToUInt32(m_e, m_p + 4) * 100000.0 / 3))
        End Select
        Select Case n
            Case 1 : Return m_e(m_p)
            Case 2 : Return BitConverter.ToInt16(m_e, m_p)
            Case 4 : Return BitConverter.ToInt32(m_e, m_p)
            Case Else : Return BitConverter.ToInt64(m_e, m_p)
        End Select
    End Function

    Private Shared Function Dekodiere(iTyp As Integer, b As Byte()) As Object
        If b Is Nothing Then Return DBNull.Value
        If iTyp = &HA5 OrElse iTyp = &HAD Then Return b
        Return If(iTyp = &HE7 OrElse iTyp = &HEF, Encoding.Unicode, s_oAnsi).GetString(b)
    End Function

    ' --- writing the answer ---
    ' A result column as MariaDB describes it; strings go out as nvarchar, blobs as varbinary.
    Private Function Spalte(c As DbColumn) As clsSpalte
        Dim s As New clsSpalte With {.sName = c.ColumnName, .bNullbar = c.AllowDBNull.GetValueOrDefault(True),
            .bSchluessel = c.IsKey.GetValueOrDefault(), .bIdentitaet = c.IsAutoIncrement.GetValueOrDefault(),
            .sTabelle = If(c.BaseTableName, ""), .sBasisspalte = If(c.BaseColumnName, c.ColumnName)}
        Dim iGroesse = c.ColumnSize.GetValueOrDefault(-1)
        s.iTyp = &H26
        Select Case Type.GetTypeCode(c.DataType)
            Case TypeCode.Boolean : s.iTyp = &H68 : s.iLaenge = 1
            Case TypeCode.Byte : s.iLaenge = 1
            Case TypeCode.SByte, TypeCode.Int16 : s.iLaenge = 2
            Case TypeCode.UInt16, TypeCode.Int32 : s.iLaenge = 4
            Case TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64 : s.iLaenge = 8
            Case TypeCode.Single : s.iTyp = &H6D : s.iLaenge = 4
            Case TypeCode.Double : s.iTyp = &H6D : s.iLaenge = 8
            Case TypeCode.DateTime : s.iTyp = &H6F : s.iLaenge = 8
            Case TypeCode.Decimal
                ' Every decimal column is described with 17 value bytes here. SQL Server uses 5,
                ' 9, 13 or 17 depending on the precision.
                s.iTyp = &H6A : s.iLaenge = 17
                s.iPraezision = Math.Min(c.NumericPrecision.GetValueOrDefault(38), 38)
                s.iSkala = Math.Min(c.NumericScale.GetValueOrDefault(0), s.iPraezision)
            Case Else
                If c.DataType Is GetType(Byte()) Then
                    s.iTyp = &HA5 : s.iLaenge = If(iGroesse > 0 AndAlso iGroesse <= 8000, iGroesse, &HFFFF)
                Else
                    s.iTyp = &HE7 : s.iLaenge = If(iGroesse > 0 AndAlso iGroesse <= 4000, iGroesse * 2, &HFFFF)
                End If
        End Select
        Return s
    End Function

    ' COLMETADATA, and in browse mode TABNAME and COLINFO; then ROWs and DONE.
    Private Sub Ergebnis(r As MySqlDataReader, iToken As Byte)
        Dim oSpalten = r.GetColumnSchema().Select(AddressOf Spalte).ToList()
        m_w.Write(CByte(&H81)) : m_w.Write(CUShort(oSpalten.Count))
        For Each s In oSpalten
            m_w.Write(0)
            m_w.Write(CUShort(If(s.bNullbar, 1, 0) Or If(s.bIdentitaet, &H10, If(s.sTabelle <> "", 8, 0))))
            TypInfo(s)
            BVarchar(s.sName)
        Next
        If m_bBrowse Then
            Dim sTabellen = oSpalten.Select(Function(s) s.sTabelle).Where(Function(s) s <> "").Distinct().ToList()
            Token(&HA4, Sub()
                            For Each sTabelle In sTabellen
                                m_w.Write(CByte(1)) : m_w.Write(CUShort(sTabelle.Length)) : m_w.Write(Encoding.Unicode.GetBytes(sTabelle))
                            Next
                        End Sub)
            Token(&HA5, Sub()
                            For i = 0 To oSpalten.Count - 1
                                Dim s = oSpalten(i), bAnders = s.sTabelle <> "" AndAlso s.sBasisspalte <> s.sName
                                m_w.Write(CByte(i + 1)) : m_w.Write(CByte(sTabellen.IndexOf(s.sTabelle) + 1))
                                m_w.Write(CByte(If(s.sTabelle = "", 4, 0) Or If(s.bSchluessel, 8, 0) Or If(bAnders, &H20, 0)))
                                If bAnders Then BVarchar(s.sBasisspalte)
                            Next
                        End Sub)
        End If
        Dim lZeilen As Long = 0
        While r.Read()
            If m_bFmtOnly Then Continue While
            m_w.Write(CByte(&HD1))
            For i = 0 To oSpalten.Count - 1
                Wert(oSpalten(i), r.GetValue(i))
            Next
            lZeilen += 1
        End While
        Done(iToken, &H11, &HC1, lZeilen)
    End Sub

    Private Sub TypInfo(t As clsSpalte)
        If t.bFest Then   ' NOT NULL columns go out as the fixed-length types
            Select Case t.iTyp
                Case &H68 : m_w.Write(CByte(&H32))
                Case &H6F : m_w.Write(CByte(&H3D))
                Case &H6D : m_w.Write(CByte(If(t.iLaenge = 4, &H3B, &H3E)))
                Case Else : m_w.Write(CByte(If(t.iLaenge = 1, &H30, If(t.iLaenge = 2, &H34, If(t.iLaenge = 4, &H38, &H7F)))))
            End Select
            Return
        End If
        m_w.Write(CByte(t.iTyp))
        Select Case t.iTyp
            Case &H26, &H68, &H6D, &H6F : m_w.Write(CByte(t.iLaenge))
            Case &H6A, &H6C : m_w.Write(New Byte() {17, t.iPraezision, t.iSkala})
            Case &HA5, &HAD : m_w.Write(CUShort(t.iLaenge))
            Case Else : m_w.Write(CUShort(t.iLaenge)) : m_w.Write(s_bKollation)
        End Select
    End Sub

    Private Sub Wert(t As clsSpalte, o As Object)
        Dim bNull = o Is Nothing OrElse TypeOf o Is DBNull
        Select Case t.iTyp
            Case &H26, &H68, &H6D, &H6F, &H6A, &H6C
                If bNull Then m_w.Write(CByte(0)) : Return
                If Not t.bFest Then m_w.Write(CByte(If(t.iTyp = &H6A OrElse t.iTyp = &H6C, 17, t.iLaenge)))
                Select Case t.iTyp
                    Case &H26 : m_w.Write(BitConverter.GetBytes(Convert.ToInt64(o)), 0, t.iLaenge)
                    Case &H68 : m_w.Write(Convert.ToBoolean(o))
                    Case &H6D : If t.iLaenge = 4 Then m_w.Write(Convert.ToSingle(o)) Else m_w.Write(Convert.ToDouble(o))
                    Case &H6F
                        Dim d = Convert.ToDateTime(o)
                        m_w.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays))
                        m_w.Write(CInt(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0)))
                    Case Else
                        Dim m = Decimal.Round(Convert.ToDecimal(o), t.iSkala)
                        For i = 1 To t.iSkala
                            m *= 10D
                        Next
                        Dim iTeile = Decimal.GetBits(Decimal.Truncate(m))
                        m_w.Write(m >= 0) : m_w.Write(iTeile(0)) : m_w.Write(iTeile(1)) : m_w.Write(iTeile(2)) : m_w.Write(0)
                End Select
            Case Else
                Dim b As Byte() = Nothing
                If Not bNull Then b = If(t.iTyp = &HA5 OrElse t.iTyp = &HAD, CType(o, Byte()),
                    If(t.iTyp = &HE7 OrElse t.iTyp = &HEF, Encoding.Unicode, s_oAnsi).GetBytes(Convert.ToString(o, CultureInfo.InvariantCulture)))
                If t.iLaenge <> &HFFFF Then
                    If b Is Nothing Then m_w.Write(CUShort(&HFFFF)) Else m_w.Write(CUShort(b.Length)) : m_w.Write(b)
                ElseIf b Is Nothing Then
                    m_w.Write(-1L)
                Else
                    m_w.Write(CLng(b.Length))
                    If b.Length > 0 Then m_w.Write(b.Length) : m_w.Write(b)
                    m_w.Write(0)
                End If
        End Select
    End Sub

    Private Sub BVarchar(s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        m_w.Write(CByte(s.Length)) : m_w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ' A token with a USHORT length: its body is written by schreibe.
    Private Sub Token(iToken As Byte, schreibe As Action)
        Dim wAlt = m_w, oTeil As New MemoryStream
        m_w = New BinaryWriter(oTeil)
        schreibe()
        m_w.Flush()
        m_w = wAlt
        m_w.Write(iToken) : m_w.Write(CUShort(oTeil.Length)) : m_w.Write(oTeil.ToArray())
    End Sub

    Private Sub Done(iToken As Byte, iStatus As Integer, iBefehl As Integer, lAnzahl As Long)
        m_w.Write(iToken) : m_w.Write(CUShort(iStatus)) : m_w.Write(CUShort(iBefehl)) : m_w.Write(lAnzahl)
    End Sub

    Private Sub Fehler(iNummer As Integer, sText As String, iKlasse As Integer)
        Token(&HAA, Sub()
                        m_w.Write(iNummer) : m_w.Write(CByte(1)) : m_w.Write(CByte(iKlasse))
                        m_w.Write(CUShort(sText.Length)) : m_w.Write(Encoding.Unicode.GetBytes(sText))
                        ' Server name MariaDB, an empty procedure name and line number 0 are fixed
                        ' here. SQL Server fills in its own server name, the procedure and the
                        ' line the error came from.
                        BVarchar("MariaDB") : BVarchar("") : m_w.Write(0)
                    End Sub)
    End Sub

    Private Sub EnvText(iTyp As Integer, sNeu As String, sAlt As String)
        Token(&HE3, Sub()
                        m_w.Write(CByte(iTyp)) : BVarchar(sNeu) : BVarchar(sAlt)
                    End Sub)
    End Sub

    Private Sub Transaktionswert(l As Long)
        If l = 0 Then m_w.Write(CByte(0)) Else m_w.Write(CByte(8)) : m_w.Write(l)
    End Sub
End Class

Friend Class clsSpalte
    Public sName As String
    Public iTyp As Integer
    Public iLaenge As Integer
    Public iPraezision As Integer
    Public iSkala As Integer
    Public bNullbar As Boolean = True
    Public bSchluessel As Boolean
    Public bIdentitaet As Boolean
    Public sTabelle As String = ""
    Public sBasisspalte As String

    ' NOT NULL int, bit, float and datetime columns have no length byte
    Public ReadOnly Property bFest As Boolean
        Get
            Return Not bNullbar AndAlso (iTyp = &H26 OrElse iTyp = &H68 OrElse iTyp = &H6D OrElse iTyp = &H6F)
        End Get
    End Property
End Class

Friend Class clsParameter
    Public sName As String
    Public oWert As Object = DBNull.Value
    Public t As clsSpalte
    Public oZiel As MySqlParameter   ' the declared procedure parameter it is bound to
End Class
