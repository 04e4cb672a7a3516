' Lets the user edit tooltip texts stored in the database, each keyed by a form name and a control
' name. While the form is open, Globals.Set_ToolTips is True. The shared handler's Set_ToolTip
' event fills the two name boxes and loads any stored text through Get_Data. Get_Data and
' Save_Data both call dbo.sp_tooltips on the shared connection and differ only in @fnkt (1 to
' read, 2 to save) and the tooltip text they send. Text is written back only when the save button
' is clicked.
Imports System.Data.SqlClient

Public Class FrmToolTipEditor

#Region "Declarations"

    ''' <summary>
    ''' Taken from Globals.MyEventHanlder, so the form receives Set_ToolTip events through
    ''' evh_Set_ToolTip until FormClosed sets the field to Nothing.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

#End Region

#Region "EventHandlers"

    ''' <summary>
    ''' Runs after FormClosing and repeats its reset, then drops evh so the closed form stops
    ''' receiving Set_ToolTip events.
    ''' </summary>
    Private Sub FrmToolTipEditor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Globals.Set_ToolTips = False
        Globals.ToolTipDaten.Tables.Clear()
        evh = Nothing
    End Sub

    Private Sub FrmToolTipEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Globals.Set_ToolTips = False
        Globals.ToolTipDaten.Tables.Clear()
    End Sub

    Private Sub FrmToolTipEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both close handlers set the flag back to False, so it stays True only while this form is
        ' open.
        Globals.Set_ToolTips = True
    End Sub
    Private Sub evh_Set_ToolTip(ByVal formname As String, ByVal ctlname As String) Handles evh.Set_ToolTip
        Me.txtFormularname.Text = formname
        Me.txtControlname.Text = ctlname
        ' The box is blanked before loading because Get_Data writes only a non-empty result; a
        ' control with no stored text therefore shows an empty box instead of the previous
        ' control's text.
        Me.txtToolTip.Text = ""
        Get_Data()
    End Sub

#End Region

#Region "Methods"

    Private Function Get_Data()
        Dim cmdGetData As New SqlCommand


        cmdGetData.CommandText = "dbo.sp_tooltips"
        cmdGetData.CommandType = CommandType.StoredProcedure
        cmdGetData.Connection = Globals.conn.scoDBConnection

        Try
            With cmdGetData
                ' @fnkt = 1 requests a read and @Tooltip is sent empty. The output parameters need
                ' their sizes so that results of up to 50 and 1024 characters come back whole.
                .Parameters.Add(New SqlParameter("@fnkt", SqlDbType.Int, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, 1))
                .Parameters.Add(New SqlParameter("@formname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Me.txtFormularname.Text))
                .Parameters.Add(New SqlParameter("@controlname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Me.txtControlname.Text))
                .Parameters.Add(New SqlParameter("@Tooltip", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Parameters.Add(New SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))
                .Parameters.Add(New SqlParameter("@outToolTipNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, 0))
                .Parameters.Add(New SqlParameter("@outformname", SqlDbType.VarChar, 50, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Parameters.Add(New SqlParameter("@outcontrolname", SqlDbType.VarChar, 50, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Parameters.Add(New SqlParameter("@outtooltip", SqlDbType.VarChar, 1024, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                ' Open sits inside the Try, so a failure to connect is shown by the Catch like any
                ' other error.
                .Connection.Open()
                .ExecuteNonQuery()
                ' An empty or null result counts as no stored text and returns False.
                If Not IsDBNull(cmdGetData.Parameters("@outtooltip").Value) AndAlso cmdGetData.Parameters("@outtooltip").Value <> "" Then
                    Me.txtToolTip.Text = cmdGetData.Parameters("@outtooltip").Value
                    Return True
                Else
                    Return False
                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            ' The Finally also runs after each Return, so the shared connection is always left
            ' closed for the next command.
            cmdGetData.Connection.Close()
        End Try
    End Function

    Private Function Save_Data()
        Dim cmdSaveData As New SqlCommand


        cmdSaveData.CommandText = "dbo.sp_tooltips"
        cmdSaveData.CommandType = CommandType.StoredProcedure
        cmdSaveData.Connection = Globals.conn.scoDBConnection

        Try
            With cmdSaveData
                ' @fnkt = 2 sends the edited text. The output parameters repeat the read call's
                ' layout, but their values are not read here.
                .Parameters.Add(New SqlParameter("@fnkt", SqlDbType.Int, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, 2))
                .Parameters.Add(New SqlParameter("@formname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Me.txtFormularname.Text))
                .Parameters.Add(New SqlParameter("@controlname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Me.txtControlname.Text))
                ' A string parameter sends at most its Size, so text longer than 1024 characters
                ' is cut before it reaches the server.
                .Parameters.Add(New SqlParameter("@Tooltip", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Me.txtToolTip.Text))
                .Parameters.Add(New SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))
                .Parameters.Add(New SqlParameter("@outToolTipNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, 0))
                .Parameters.Add(New SqlParameter("@outformname", SqlDbType.VarChar, 50, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Parameters.Add(New SqlParameter("@outcontrolname", SqlDbType.VarChar, 50, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Parameters.Add(New SqlParameter("@outtooltip", SqlDbType.VarChar, 1024, ParameterDirection.Output, True, 0, 0, "", DataRowVersion.Proposed, ""))
                .Connection.Open()
                .ExecuteNonQuery()
                ' True means only that the call raised no exception; any error shows a message box
                ' and gives False.
                Return True
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            cmdSaveData.Connection.Close()
        End Try
    End Function

#End Region

#Region "Menus"

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region

#Region "Toolbar"

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

#End Region

#Region "Buttonevents"

    ''' <summary>
    ''' Saves whatever form name, control name and text the boxes hold at the moment of the click.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_Data()
    End Sub

#End Region


End Class
