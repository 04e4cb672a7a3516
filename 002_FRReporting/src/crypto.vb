Imports System.Security.Cryptography
Module Crypto
    Public Function EncryptText(ByVal strText As String, ByVal strPwd As String)
        'Zeichen für Zeichen werden Text und Kennwort zueinander addiert
        'z.B. A(65) + P(80) =145
        Dim i As Integer
        Dim j As Integer
        Dim strBuff As String

        strPwd = UCase$(strPwd)

        If Len(strPwd) Then
            For i = 1 To Len(strText)

                'mit dem entsprechenden Char aus dem Kennwort addieren
                'das Kennwort dazu wiederholen, wenn es kürzer als der Text ist
                j = Asc(Mid$(strText, i, 1))
                j = j + Asc(Mid$(strPwd, (i Mod Len(strPwd)) + 1, 1))

                'als String zusammensetzen
                strBuff = strBuff & Chr(j And 255)
            Next
        Else
            strBuff = strText
        End If

        EncryptText = strBuff
        Exit Function

    End Function

    Public Function DecryptText(ByVal strText As String, ByVal strPwd As String)
        'Zeichen für Zeichen wird das Kennwort vom Text subtrahiert
        'z.B. 145 - P(80) = A(65)
        Dim i As Integer
        Dim j As Integer
        Dim strBuff As String

        strPwd = UCase$(strPwd)

        If Len(strPwd) Then
            For i = 1 To Len(strText)

                'den entsprechenden Char aus dem Kennwort subtrahieren
                'das Kennwort dazu wiederholen, wenn es kürzer als der Text ist
                j = Asc(Mid$(strText, i, 1))
                j = j - Asc(Mid$(strPwd, (i Mod Len(strPwd)) + 1, 1))

                'als String zusammensetzen
                strBuff = strBuff & Chr(j And 255)
            Next
        Else
            strBuff = strText
        End If

        DecryptText = strBuff
        Exit Function

    End Function

End Module
