' Acts as the MDI main window. Load first runs Init_System, which reads the application settings
' and identifies the employee through a login dialog or a lookup with no dialog. Load then applies
' form security, empties the temp folder, fills two image lists from disk and opens the test-step
' overview. Most menu and toolbar handlers open a child form with this window as MdiParent, and
' toolbar buttons reuse the matching menu handlers. State is shared through the global
' clsapplication and clsmitarbeiter objects and the conn connection, which each database step
' opens just before its query and closes right after.
Imports AssetMgmt.DB
Imports AssetMgmt.Utils

Public Class frmMain

    Private ForceQuit As Boolean = False
    Private txt As New MyMessage
    Private sec As New MySecurity

    ''' <summary>
    ''' Scans the arguments for one starting, case-insensitively, with "pnr=" and keeps the text
    ''' after that prefix. With several matches the last one wins, so "PNR=42" gives "42".
    ''' </summary>
    Private Sub ParseCommandLineArgs()
        Dim infoPNr As String = "pnr="

        Dim Pnr As String

        Pnr = ""

        For Each p As String In My.Application.CommandLineArgs()
            If p.ToLower.StartsWith(infoPNr) Then
                Pnr = p.Remove(0, infoPNr.Length)
            End If
        Next

        If Pnr = "" Then
        Else

        End If

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load


        ' If no employee could be identified, the window closes before security, temp cleanup or
        ' image loading run.
        If Not Init_System() Then
            Close()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Application.DoEvents()

        ' A failure while applying security also closes the window. The cursor is reset first
        ' because the reset further down is skipped by Exit Sub.
        Try
            sec.Set_Form_Security(Me)
        Catch
            Me.Cursor = Cursors.Default
            Close()
            Exit Sub
        End Try

        ' This relies on the temp folder existing, which both successful paths of Init_System
        ' ensure.
        Delete_Temp_Files()

        Me.Cursor = Cursors.Default
        Load_ImageList("GueltigImages", GueltigImages)
        Load_ImageList("StatusImages", StatusImages)
        ' The start form is opened through the menu handler, so it gets the same wait cursor and
        ' error message as a manual click.
        PrüfschrittToolStripMenuItem_Click(sender, e)
        ParseCommandLineArgs()
    End Sub

    ''' <summary>
    ''' Clears the list and adds one image per file in the folder, in the order GetFiles returns
    ''' them. Ort is appended directly to ApplicationPath, so that path must already end with a
    ''' separator. A file that is not an image makes FromFile throw.
    ''' </summary>
    Public Sub Load_ImageList(ByVal Ort As String, ByRef Imagel As ImageList)
        Imagel.Images.Clear()
        Dim DateiName As String = ""
        Dim di As New IO.DirectoryInfo(Globals.ApplicationPath() & Ort)
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.*")
        Dim fi As IO.FileInfo

        For Each fi In aryFi
            ' Each image is copied into a new Bitmap inside Using, so the file is released right
            ' after loading instead of staying locked for the list's lifetime.
            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(fi.FullName)
                Imagel.Images.Add(New System.Drawing.Bitmap(img))
            End Using
        Next

    End Sub

    Private Sub Delete_Temp_Files()

        For Each sDatei As String In IO.Directory.GetFiles(clsapplication.sTmp_filepath)

            ' Each delete is tried on its own, so a locked or in-use file is skipped and the
            ' remaining files are still removed.
            Try
                IO.File.Delete(sDatei)
            Catch
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Returns True only after an employee record is loaded into clsmitarbeiter and the temp folder
    ''' exists.
    ''' </summary>
    Private Function Init_System() As Boolean

        clsapplication.iApplikationsnr = 1
        clsapplication.cpMainConnectionProvider = conn
        conn.OpenConnection()
        ' Finally closes the connection even when reading the application record throws.
        Try
            clsapplication.SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' The bShowlogin setting decides between the login dialog and an automatic employee
        ' lookup.
        If clsapplication.bShowlogin.Value Then
            If Not login() Then
                Return False
            Else
                Me.WindowState = FormWindowState.Maximized
                If Not IO.Directory.Exists(clsapplication.sTmp_filepath) Then
                    IO.Directory.CreateDirectory(clsapplication.sTmp_filepath)
                End If
                Dim sp As New frmSplash
                sp.MdiParent = Me
                sp.Show()
                Application.DoEvents()
                Return True
            End If
        Else
            ' Re-login makes no sense without a login dialog, so its menu item is hidden on this
            ' path.
            NeuAnmeldenToolStripMenuItem.Visible = False
            Dim sp As New frmSplash
            sp.MdiParent = Me
            sp.Show()
            Application.DoEvents()
            Dim mitarbeiterSuche As New MyMitarbeiter
            Dim tbl As New DataTable

            mitarbeiterSuche.cpMainConnectionProvider = conn
            conn.OpenConnection()
            tbl = mitarbeiterSuche.SelectWithTGNummer()
            conn.CloseConnection(True)

            Application.DoEvents()

            ' An empty lookup shows standard message 2, sets ForceQuit and fails the start.
            ' Otherwise only the first row's Mitarbeiternr is used, even if several rows match.
            If tbl.Rows.Count < 1 Then
                txt.show_standardmessage(2, MsgBoxStyle.Exclamation)
                ForceQuit = True
                Return False
            Else
                clsmitarbeiter.iMitarbeiternr = New System.Data.SqlTypes.SqlInt32(CInt(tbl.Rows(0)("Mitarbeiternr")))
                clsmitarbeiter.cpMainConnectionProvider = conn
                conn.OpenConnection()
                clsmitarbeiter.SelectOne()
                conn.CloseConnection(True)

                mitarbeiterSuche.Dispose()
                tbl.Dispose()

                Me.WindowState = FormWindowState.Maximized
                If Not IO.Directory.Exists(clsapplication.sTmp_filepath) Then
                    IO.Directory.CreateDirectory(clsapplication.sTmp_filepath)
                End If
                Return True
            End If

        End If

    End Function

    ''' <summary>
    ''' Cancelling returns False and leaves clsmitarbeiter untouched. OK copies the chosen employee
    ''' number and loads that record over the shared connection.
    ''' </summary>
    Private Function login() As Boolean
        Dim l As New frmLogin
        l.ShowDialog()
        If l.DialogResult = DialogResult.OK Then
            clsmitarbeiter.iMitarbeiternr = l.Mitarbeiternr
            clsmitarbeiter.cpMainConnectionProvider = conn
            conn.OpenConnection()
            clsmitarbeiter.SelectOne()
            conn.CloseConnection(True)
        Else
            Return False
        End If
        Return True
    End Function

    Private Sub NeuAnmeldenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        login()
        ' Security is applied again so menus and controls follow the rights of whoever is now
        ' logged in.
        sec.Set_Form_Security(Me)
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        BeendenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub SystemAdministrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SystemAdministrationToolStripMenuItem.Click
        Dim sys As New frmSysadminMenu
        sys.MdiParent = Me
        sys.Show()
    End Sub

    Private Sub ObjektListerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ObjektListerToolStripMenuItem.Click

        ' The object lister opens only when the typed text matches the fixed string; any other
        ' input, including cancel, returns silently.
        Dim sPass As String = InputBox("Passwort:", "", "")

        If sPass <> "<OBJECT_LISTER_PASSWORD>" Then
            Exit Sub
        End If

        Dim frmSelect As New frmFormSelector

        frmSelect.ListForms.Items.Clear()

        ' The main form's own name is listed first, then each MDI child's name. The selection is
        ' matched by name, so every child sharing the chosen name is listed and printed.
        frmSelect.ListForms.Items.Add(Name)

        For Each mychildform As Form In MdiChildren
            frmSelect.ListForms.Items.Add(mychildform.Name)
        Next

        frmSelect.ShowDialog()

        If frmSelect.DialogResult = DialogResult.OK Then

            If frmSelect.ListForms.SelectedItem = Name Then

                sec.List_Form_Controls(Me)
                sec.Print_Screen(Me)

            Else

                For Each mychildform As Form In MdiChildren
                    If mychildform.Name = frmSelect.ListForms.SelectedItem Then

                        sec.List_Form_Controls(mychildform)
                        sec.Print_Screen(mychildform)

                    End If
                Next
            End If

        End If

    End Sub

    Private Sub AuswertungenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AuswertungenToolStripMenuItem.Click
        Dim fr As New _FRReporting._FRReporting
        fr.ConnectionString = Globals.sConnectionString
        ' The reporting component receives the connection string, the employee number and the temp
        ' path from the globals. The .Value calls on these Sql types throw if the values are null.
        fr.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        fr.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        fr.ReportSelect(Me)
    End Sub

    Private Sub VorgabenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorgabenToolStripMenuItem.Click
        Dim frm As New frmVorgabe
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub PrüfschritteToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PrüfplanToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PrüfschritteToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PrüfschrittToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrüfschrittToolStripMenuItem.Click
        Try
            ' DoEvents lets the wait cursor appear before the child form is built. Errors while
            ' opening are shown, and Finally always restores the cursor.
            Me.Cursor = Cursors.WaitCursor

            Application.DoEvents()

            ' A new overview form is created on every call, so repeated clicks open additional
            ' instances.
            Dim frm As New frmPruefschrittUebersicht
            frm.MdiParent = Me
            frm.Show()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            Me.Cursor = Cursors.Default
            Application.DoEvents()
        End Try


    End Sub

    Private Sub MassnahmenPlanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MassnahmenPlanToolStripMenuItem.Click
        Dim frm As New frmMassnahmeplan
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub PrüfplanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrüfplanToolStripMenuItem.Click
        Dim frm As New frmPPlan
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub MassnahmenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MassnahmenToolStripMenuItem.Click
        Dim frm As New frmMassnahmenuebersicht
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub TSBtnPruefschritt_Click(sender As Object, e As EventArgs) Handles TSBtnPruefschritt.Click
        PrüfschrittToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The assessment toolbar button reuses the menu handler to get the same cursor and error
    ''' handling.
    ''' </summary>
    Private Sub TSBtnMonitoring_Click(sender As Object, e As EventArgs) Handles TSBtnAssessmentuebersicht.Click
        AssessmentsIsiToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub AssessmentsIsiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssessmentsIsiToolStripMenuItem.Click
        ' The cursor is set to wait and DoEvents lets it appear before the form is built. Any
        ' error while opening is shown, and Finally restores the cursor.
        Try

            Me.Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim frm As New frmISI
            frm.MdiParent = Me
            frm.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            Me.Cursor = Cursors.Default
            Application.DoEvents()
        End Try


    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub DemoAssessmentGenerierungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DemoAssessmentGenerierungToolStripMenuItem.Click
        Dim frm As New Demo_Assessmentgenerierung
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub FINMADefinitionenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FINMADefinitionenToolStripMenuItem.Click
        Dim frm As New frmPruefplan
        frm.MdiParent = Me
        frm.Show()
    End Sub

    ''' <summary>
    ''' Like the other plain openers, this creates a new non-modal MDI child on every click, without
    ''' wait cursor or error handling.
    ''' </summary>
    Private Sub ErinnerungsmailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ErinnerungsmailsToolStripMenuItem.Click
        Dim frm As New frmMailInfo
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub DemoMailGenerierungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DemoMailGenerierungToolStripMenuItem.Click
        Dim frm As New Demo_Mailgenerierung
        frm.MdiParent = Me
        frm.Show()
    End Sub

End Class
