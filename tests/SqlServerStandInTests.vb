' Tests of the SQL Server stand-in (stubs/SqlServer) through System.Data.SqlClient, on a scratch
' database standin_test that they make themselves.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Public Class SqlServerStandInTests
    Private Shared ReadOnly s_sVerbindung As String = Vorbereiten()

    Private Shared Function Vorbereiten() As String
        Dim sPort = Environment.GetEnvironmentVariable("ASSETMGMT_SQL_PORT")
        Dim sVerbindung = "Data Source=127.0.0.1," & If(String.IsNullOrEmpty(sPort), "1433", sPort) &
            ";Initial Catalog=assetmgmt;User ID=assetmgmt;Password=assetmgmt"
        Using con As New SqlConnection(sVerbindung)
            con.Open()
            Dim cmd As New SqlCommand("DROP DATABASE IF EXISTS standin_test; CREATE DATABASE standin_test; " &
                "CREATE TABLE standin_test.[person] (nr INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(50) NOT NULL, aktiv TINYINT(1), bild LONGBLOB); " &
                "INSERT INTO standin_test.person (name, aktiv) VALUES ('Anna', 1), ('Bruno', NULL); " &
                "CREATE PROCEDURE standin_test.pr_person_suchen(IN sname VARCHAR(50), OUT ianzahl INT, OUT iErrorCode INT) " &
                "BEGIN SELECT nr, name FROM person WHERE name LIKE sname; SELECT COUNT(*) INTO ianzahl FROM person; SET iErrorCode = 0; END", con)
            cmd.ExecuteNonQuery()
        End Using
        Return sVerbindung.Replace("=assetmgmt;User", "=standin_test;User")
    End Function

    Private Function Oeffnen() As SqlConnection
        Dim con As New SqlConnection(s_sVerbindung)
        con.Open()
        Return con
    End Function

    <Fact>
    Public Sub Stapel_liefert_Zeilen()
        Using con = Oeffnen(), r = New SqlCommand("SELECT [nr], [name], aktiv FROM dbo.[person] WHERE nr <= 2 ORDER BY nr", con).ExecuteReader()
            Assert.True(r.Read())
            Assert.Equal("Anna", r("name"))
            Assert.Equal(True, r("aktiv"))
            Assert.True(r.Read())
            Assert.Equal(DBNull.Value, r("aktiv"))
            Assert.False(r.Read())
        End Using
    End Sub

    <Fact>
    Public Sub Prozedur_mit_Ergebnis_und_Ausgabe()
        Using con = Oeffnen()
            Dim cmd As New SqlCommand("dbo.[pr_person_suchen]", con) With {.CommandType = CommandType.StoredProcedure}
            cmd.Parameters.Add("@sName", SqlDbType.VarChar, 50).Value = "A%"
            cmd.Parameters.Add("@iAnzahl", SqlDbType.Int).Direction = ParameterDirection.Output
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, New SqlInt32(7)))
            Dim da As New SqlDataAdapter(cmd), dt As New DataTable
            da.Fill(dt)
            Assert.Equal("Anna", dt.Rows(0)("name"))
            Assert.True(CInt(cmd.Parameters("@iAnzahl").Value) >= 2)
            Assert.Equal(0, CType(cmd.Parameters("@iErrorCode").Value, SqlInt32).Value)
            cmd.Parameters.RemoveAt("@sName")   ' a parameter left out is NULL
            dt = New DataTable
            da.Fill(dt)
            Assert.Equal(0, dt.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Text_mit_Parametern()
        Using con = Oeffnen()
            Dim cmd As New SqlCommand("SELECT name FROM [person] WHERE nr = @nr AND name <> @name", con)
            cmd.Parameters.AddWithValue("@nr", 1)
            cmd.Parameters.AddWithValue("@name", "it's \ x")
            Assert.Equal("Anna", cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub DataAdapter_mit_CommandBuilder_und_Blob()
        Using con = Oeffnen()
            Dim da As New SqlDataAdapter("select * from person", con), cb As New SqlCommandBuilder(da), dt As New DataTable
            da.Fill(dt)
            Dim bBild = Enumerable.Range(0, 20000).Select(Function(i) CByte(i Mod 251)).ToArray()
            dt.Rows.Add(Nothing, "Carla", False, bBild)
            dt.Rows(0)("bild") = New Byte() {1, 2, 3}
            Assert.Equal(2, da.Update(dt))
            Dim dtNeu As New DataTable
            da.Fill(dtNeu)
            Assert.True((New Byte() {1, 2, 3}).SequenceEqual(CType(dtNeu.Rows(0)("bild"), Byte())))
            Assert.True(bBild.SequenceEqual(CType(dtNeu.Select("name = 'Carla'")(0)("bild"), Byte())))
        End Using
    End Sub

    <Fact>
    Public Sub Transaktion_zurueckgerollt()
        Using con = Oeffnen()
            Dim tx = con.BeginTransaction()
            Assert.Equal(1, New SqlCommand("INSERT INTO person (name) VALUES ('Temp')", con, tx).ExecuteNonQuery())
            tx.Rollback()
            Assert.Equal(0L, New SqlCommand("SELECT COUNT(*) FROM person WHERE name = 'Temp'", con).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub Fehler_kommt_als_SqlException()
        Using con = Oeffnen()
            Dim cmd As New SqlCommand("SELECT * FROM gibtsnicht", con)
            Assert.Equal(1146, Assert.Throws(Of SqlException)(Sub() cmd.ExecuteNonQuery()).Number)
        End Using
    End Sub
End Class
