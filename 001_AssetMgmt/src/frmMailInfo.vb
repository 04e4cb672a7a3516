' Loads and saves two mail-type settings for the current employee through the stored procedure
' SP_Erinnerungsmail. Opening the form calls get_data, which fills both combo boxes, and the save
' button calls Save_Data, which writes their text back. Each call opens its own connection from
' sConnectionString and closes it in Finally. Any error is shown in a message box.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid


Public Class frmMailInfo
    Private Sub btnAbbruch_Click(sender As Object, e As EventArgs) Handles btnAbbruch.Click
        Me.Close()
    End Sub

    Private Sub frmMailInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        get_data()
    End Sub

    ''' <summary>
    ''' Only the first row of the first result table is read. An empty result or a DBNull column
    ''' throws, so the boxes keep their earlier text and the message is shown.
    ''' </summary>
    Sub get_data()
        Dim MyConnection As New SqlConnection
        Try
            Dim DS As New DataSet
            '****** SQL- Connection festlegen             

            '****** DataAdapter festlegen 
            Dim MyCommand As New SqlDataAdapter("", MyConnection)
            '****** SQL-Command erzeugen 
            Dim cmd As New SqlCommand
            cmd.CommandText = "SP_Erinnerungsmail"

            ' The same procedure is called with @fnkt 1 here and 2 in Save_Data, with the employee
            ' number in @param1 both times.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@fnkt", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, 1))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@param1", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, clsmitarbeiter.iMitarbeiternr.Value))
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Connection = MyConnection
            MyConnection.ConnectionString = sConnectionString

            '****** DataAdapter das Command zuweisen 
            MyConnection.Open()
            MyCommand.SelectCommand = cmd
            ' The connection is already open, so Fill leaves it open and Finally closes it.
            MyCommand.Fill(DS, "Datatable1")

            cbboxmailtyp1.Text = CStr(DS.Tables(0).Rows(0)("Mailtyp1"))
            cbboxmailtyp2.Text = CStr(DS.Tables(0).Rows(0)("Mailtyp2"))

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Close also runs when Open itself failed, so every path ends closed.
            MyConnection.Close()
        End Try
    End Sub

    Sub Save_Data()
        ' Angaben speichern

        Dim DS As New DataSet

        '****** SQL- Connection festlegen             
        Dim MyConnection As New SqlConnection

        '****** DataAdapter festlegen 
        Dim MyCommand As New SqlDataAdapter("", MyConnection)

        '****** SQL-Command erzeugen 
        Dim cmd As New SqlCommand
        ' No result or row count is read back, and the boxes are not reloaded after saving.
        cmd.CommandText = "SP_Erinnerungsmail"

        cmd.Parameters.Add(New SqlClient.SqlParameter("@fnkt", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, 2))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@param1", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, clsmitarbeiter.iMitarbeiternr.Value))
        ' Free text typed into the boxes is sent as is and converted to Int only on execute, so a
        ' non-numeric entry throws from ExecuteNonQuery and its message is shown.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@param2", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, cbboxmailtyp1.Text))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@param3", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, cbboxmailtyp2.Text))

        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = MyConnection
        MyConnection.ConnectionString = sConnectionString

        ' Only Open and the execute are guarded, so errors while building the parameters above are
        ' not caught here.
        Try
            MyConnection.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConnection.Close()
        End Try

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_Data()
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
