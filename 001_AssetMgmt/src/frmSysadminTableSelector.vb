''' <summary>
''' Wahl einer Tabelle der Datenbank für "Spaltentitel generieren" (frmSysadminMenu).
''' </summary>
Public Class frmSysadminTableSelector

    ''' <summary>
    ''' Die gewählte Tabelle; leer, wenn der Dialog nicht mit OK geschlossen wurde.
    ''' </summary>
    Public ReadOnly Property tablename As String
        Get
            Return If(DialogResult = DialogResult.OK, lstTabellen.Text, "")
        End Get
    End Property

    ''' <summary>
    ''' Die Tabellen der Datenbank der Verbindung: ihr Name steht unter SQL Server in TABLE_CATALOG,
    ''' unter MariaDB in TABLE_SCHEMA.
    ''' </summary>
    Private Sub frmSysadminTableSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tbl As New DataTable
        Dim da As New SqlClient.SqlDataAdapter("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' AND @db IN (TABLE_CATALOG, TABLE_SCHEMA) ORDER BY TABLE_NAME", conn.scoDBConnection)
        da.SelectCommand.Parameters.AddWithValue("@db", conn.scoDBConnection.Database)
        da.Fill(tbl)
        lstTabellen.DisplayMember = "TABLE_NAME"
        lstTabellen.DataSource = tbl
    End Sub

    Private Sub lstTabellen_DoubleClick(sender As Object, e As EventArgs) Handles lstTabellen.DoubleClick
        DialogResult = DialogResult.OK
    End Sub
End Class
