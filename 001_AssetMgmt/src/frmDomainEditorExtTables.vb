''' <summary>
''' Loads every row of the table named at construction into a grid for editing and writes changes
''' back through a single adapter. The constructor only stores the table name and connection string;
''' Load builds the adapter and its command builder, then fills the "ExtTable" dataset table. Save
''' and the close prompt both push edits through that adapter. Closing then disposes the connection,
''' adapter, builder and dataset.
''' </summary>
Public Class frmDomainEditorExtTables
    Private ds As New DataSet
    Private da As Data.SqlClient.SqlDataAdapter
    Private co As New Data.SqlClient.SqlConnection
    Private cb As Data.SqlClient.SqlCommandBuilder

    Dim tablename As String
    Dim SpaltenTitel As New Utils.Tabellenspalte

    Public Sub New(ByVal tblname As String, ByVal Connectionstring As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tablename = tblname
        co.ConnectionString = Connectionstring


    End Sub

  
    Private Sub frmDomainEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try


            ' The command builder derives insert, update and delete commands from this select
            ' text, which requires the table to have a primary key or unique column.
            da = New Data.SqlClient.SqlDataAdapter("Select * from " & tablename, co)

            cb = New Data.SqlClient.SqlCommandBuilder(da)
            da.Fill(ds, "ExtTable")


            C1Daten.DataSource = ds.Tables(0)
            C1Daten.DataMember = ds.Tables(0).TableName



        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        ' The Quit button reuses the menu handler, so both paths pass through the unsaved-changes
        ' check in FormClosing.
        BeendenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub frmDomainEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If ds.HasChanges Then
            Dim nachricht As New Utils.MyMessage
            Dim retour As MsgBoxResult
            retour = nachricht.Show_MessageYesNoCancel(3)
            ' Cancel keeps the form open with its edits; No falls through and discards them.
            If retour = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            Else
                If retour = MsgBoxResult.Yes Then
                    Try
                        da.Update(ds, "ExtTable")
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        ' A failed save cancels the close so the edits are not lost.
                        e.Cancel = True
                        Exit Sub
                    End Try
                End If
            End If
        End If


        Try
            co.Close()
            da.Dispose()
            co.Dispose()
            cb.Dispose()
            ds.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSBtnSave_Click(sender As Object, e As EventArgs) Handles TSBtnSave.Click
        Try
            da.Update(ds, "ExtTable")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
