' Stand-in for Microsoft SQL Server: a small TDS 7.4 listener on 127.0.0.1 that hands every batch,
' procedure call and transaction request of System.Data.SqlClient on to MariaDB (MySqlConnector).
' Settings: ASSETMGMT_SQL_PORT (port it listens on, 1433), ASSETMGMT_DB_PORT (MariaDB's port, 3306).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module modSqlServer
    Friend iDbPort As Integer

    Sub Main()
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        iDbPort = CInt(Einstellung("ASSETMGMT_DB_PORT", "3306"))
        Dim iPort = CInt(Einstellung("ASSETMGMT_SQL_PORT", "1433"))
        Dim oListener As New TcpListener(IPAddress.Loopback, iPort)
        oListener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & iPort & ", MariaDB on 127.0.0.1:" & iDbPort)
        Do
            Dim oClient = oListener.AcceptTcpClient()
            oClient.NoDelay = True
            Dim oSitzung As New clsTdsSitzung(oClient)
            Dim oThread As New Thread(AddressOf oSitzung.Lauf) With {.IsBackground = True}
            oThread.Start()
        Loop
    End Sub

    Private Function Einstellung(sName As String, sVorgabe As String) As String
        Dim s = Environment.GetEnvironmentVariable(sName)
        Return If(String.IsNullOrEmpty(s), sVorgabe, s)
    End Function
End Module
