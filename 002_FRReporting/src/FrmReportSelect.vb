Imports _FRReporting.QUAVAREL.Auswertung

''' <summary>
''' Lets the user pick a report from a tree, narrow it with up to seven filter rows, and open the
''' result either as a data grid or as a report for viewing or designing. Selecting a tree node
''' loads the report definition into the shared clsAuswertung instance, which then supplies the
''' parameter, operator and value lists and the saved parameter sets. Each filter row is a group of
''' combo boxes named cbparamN, cbopN, cbvalueN and cbandorN. GetControl finds them by name, and the
''' digit that ends each name ties the row together. Get_SQLWhere turns the filled rows into a WHERE
''' text, unless WhereModified says a hand-edited or saved text must be used as it is. The On_Load
''' flag mutes the change handlers while code fills the controls, so those fills do not count as
''' user edits.
''' </summary>
Public Class FrmReportSelect

#Region "Declarations"

    ''' <summary>
    ''' Single data object for the whole form: it holds the selected report, its parameter rows, the
    ''' saved parameter sets and the collected filter texts, and every load, save and query goes
    ''' through it.
    ''' </summary>
    Dim auswertungen As New clsAuswertung
    ''' <summary>
    ''' Scratch list for GetControl results; GetControl only appends, so every user clears it before
    ''' a lookup.
    ''' </summary>
    Dim CtrlList As New List(Of Control)
    Dim splits() As String
    ''' <summary>
    ''' Parameter definition row shared by several handlers; Findrow sets it and it keeps that value
    ''' until the next lookup.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Holds the row number of the next filter row in the and/or handler.
    ''' </summary>
    Dim s As String = ""
    ''' <summary>
    ''' Current WHERE text, either built by Get_SQLWhere or taken from a saved set or the edit
    ''' dialog; WhereModified tells which.
    ''' </summary>
    Dim SQLWhere As String = ""
    Friend selectPoint As New Point
    Dim Auswertungsdaten As New DataSet
    ''' <summary>
    ''' True while code fills controls; the change handlers return at once, so programmatic fills do
    ''' not clear WhereModified.
    ''' </summary>
    Dim On_Load As Boolean = False
    Private DescriptionToolTip As New ToolTip()
    ''' <summary>
    ''' True when SQLWhere came from a saved set or the edit dialog and must not be rebuilt from the
    ''' combo boxes; PictureBox1 shows this state, and any user change to a filter row clears it.
    ''' </summary>
    Dim WhereModified As Boolean = False
    ''' <summary>
    ''' Applies the form security on load and lists the controls for the admin toolbar button.
    ''' </summary>
    Dim sec As New Utils.MySecurity
#End Region

    ''' <summary>
    ''' Reached from the menu entry and the toolbar quit button below as well.
    ''' </summary>
    Private Sub btnAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 
        Me.Close()
    End Sub
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        btnAbbruch_Click(sender, e)
    End Sub
    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        btnAbbruch_Click(sender, e)
    End Sub
  
    ''' <summary>
    ''' Fills the tree and selects its first node, which fires AfterSelect and loads that report; an
    ''' empty tree makes Nodes(0) throw, the empty catch swallows it, and the security step still
    ''' runs.
    ''' </summary>
    Private Sub FrmReportSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            auswertungen.Get_Auswertungen(Me.TreeAuswertungen)
            TreeAuswertungen.ExpandAll()
            Me.TreeAuswertungen.SelectedNode = Me.TreeAuswertungen.Nodes(0)
            TreeAuswertungen.SelectedNode.ExpandAll()
        Catch
        End Try

        '== Security (Eventuell für andere Mandanten anpassen)
        Call sec.Set_Form_Security(Me)

    End Sub

    ''' <summary>
    ''' Runs the query for the selected report with the current filter and shows the result in a
    ''' frmAuswertung child window captioned with the node text.
    ''' </summary>
    Private Sub btnAufbereiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAufbereitenCSV.Click

        Me.Cursor = Cursors.WaitCursor

        ' A saved or hand-edited WHERE text is kept; otherwise it is rebuilt from the filter rows.
        If Not WhereModified Then
            Call Get_SQLWhere()
        End If

        ' The SQL text and SQL type come from the report definition loaded in AfterSelect, and the
        ' WHERE text is passed beside them.
        Auswertungsdaten = auswertungen.Get_Auswertungsdaten(auswertungen.Auswertung.sSQL.Value, SQLWhere,
                                                             auswertungen.Auswertung.sSQLType.Value)

        Dim frm As New frmAuswertung(Me.TreeAuswertungen.SelectedNode.Text, Auswertungsdaten, "")
        ' Opened under the same MDI parent, so the result window sits next to this form rather
        ' than inside it.
        frm.MdiParent = MdiParent
        Me.Cursor = Cursors.Default
        frm.Show()

    End Sub

#Region "Report"
    Private Sub BtnAufbereitenCR_Click(sender As System.Object, e As System.EventArgs) Handles BtnAufbereitenCR.Click
        Me.showreport()
    End Sub

    ''' <summary>
    ''' Follows the same data path as the grid button, but first hands both title lines to
    ''' clsAuswertung and then opens the data in frmcrreporting for display.
    ''' </summary>
    Public Sub showreport()
        Me.Cursor = Cursors.WaitCursor

        auswertungen.TitelZeile1 = txtTitel1.Text
        auswertungen.TitelZeile2 = txtTitel2.Text

        If Not WhereModified Then
            Call Get_SQLWhere()
        End If

        Auswertungsdaten = auswertungen.Get_Auswertungsdaten(auswertungen.Auswertung.sSQL.Value, SQLWhere,
                                                             auswertungen.Auswertung.sSQLType.Value)

        ' The last argument is False here and True in tsbtnReportDesign, which then calls
        ' DesignReport instead of DisplayReport; the checkbox state is passed on as it stands.
        Dim frm As New frmcrreporting(Auswertungsdaten, auswertungen.Auswertung.iAuswertungNr.Value, auswertungen, checkboxprintparam.Checked, False)
        frm.Text = "Auswertung " & Me.TreeAuswertungen.SelectedNode.Text
        frm.MdiParent = MdiParent
        Me.Cursor = Cursors.Default

        ' The form is shown before DisplayReport is called on it.
        frm.Show()
        frm.DisplayReport()
    End Sub
#End Region

    Private Sub TreeAuswertungen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeAuswertungen.DoubleClick

    End Sub
    ''' <summary>
    ''' Selects the node under the pointer for any mouse button, so a right click also changes the
    ''' selection and fires AfterSelect.
    ''' </summary>
    Private Sub TreeStruktur_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeAuswertungen.MouseDown
        Try
            With e
                selectPoint.Y = .Y
                selectPoint.X = .X
            End With
            ' GetNodeAt returns Nothing over empty space, and the selection then stays as it was.
            Dim Knoten As TreeNode = Me.TreeAuswertungen.GetNodeAt(selectPoint)
            If Not Knoten Is Nothing Then Me.TreeAuswertungen.SelectedNode = Knoten

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form for the newly selected node: titles, description tooltip, saved sets,
    ''' parameter lists, and which output buttons are enabled.
    ''' </summary>
    Private Sub TreeAuswertungen_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeAuswertungen.AfterSelect

        ' Mutes the combo handlers while the lists are refilled, and drops any saved or edited
        ' WHERE text, which belonged to the previous report.
        On_Load = True
        WhereModified = False

        PictureBox1.Visible = False

        Try

            txtTitel1.Text = Me.TreeAuswertungen.SelectedNode.Text
            txtTitel2.Text = ""
            checkboxprintparam.Checked = True
            txtbeschreibung.Text = Me.TreeAuswertungen.SelectedNode.ToolTipText

            'ToolTip anpassen
            DescriptionToolTip.SetToolTip(txtbeschreibung, txtbeschreibung.Text)

            ' A Tag below 1 is never passed to Get_Auswertung: every output button and group is
            ' disabled and the method returns early.
            If Me.TreeAuswertungen.SelectedNode.Tag < 1 Then
                GrpParameter.Enabled = False
                BtnAufbereitenCR.Enabled = False
                btnAufbereitenCSV.Enabled = False
                grpcr.Enabled = False
                grpdb.Enabled = False
                Exit Sub
            End If

            ' Loads the report definition, its parameter rows and the saved parameter sets for
            ' this Tag into auswertungen; everything below reads from there.
            auswertungen.Get_Auswertung(Me.TreeAuswertungen.SelectedNode.Tag)

            ' The saved-set combo is shown only when sets exist; its VisibleChanged handler shows
            ' or hides the delete button along with it.
            If auswertungen.MitarbeiterAuswertungsparameter.Rows.Count > 0 Then
                Me.ComboboxMAParameter.Visible = True
                Try
                    ' DataSource is reset to Nothing before the rebind, and SelectedIndex -1
                    ' leaves no set chosen, so no saved set is applied until the user picks one.
                    Me.ComboboxMAParameter.DataSource = Nothing
                    Me.ComboboxMAParameter.DataSource = auswertungen.MitarbeiterAuswertungsparameter
                    Me.ComboboxMAParameter.DisplayMember = "Beschreibung"
                    Me.ComboboxMAParameter.ValueMember = "Mitarbeiter_AuswertungsparameterNr"
                    Me.ComboboxMAParameter.SelectedIndex = -1
                Catch ex As Exception

                End Try
            Else
                Me.ComboboxMAParameter.Visible = False
            End If

            ' Without parameter rows the filter group is disabled.
            If auswertungen.AuswertungParameter.Rows.Count = 0 Then
                GrpParameter.Enabled = False
            Else
                GrpParameter.Enabled = True
            End If
            '== Button CR-Aufbereiten
            If auswertungen.Auswertung.bReport.Value Then
                ' The report button and its group follow bReport; the grid button and its group
                ' below follow bExcel_Report on their own.
                BtnAufbereitenCR.Enabled = True
                grpcr.Enabled = True

            Else
                BtnAufbereitenCR.Enabled = False
                grpcr.Enabled = False
            End If
            '==Button CSV-Aufbereitem
            If auswertungen.Auswertung.bExcel_Report.Value Then
                btnAufbereitenCSV.Enabled = True
                grpdb.Enabled = True
            Else
                btnAufbereitenCSV.Enabled = False
                grpdb.Enabled = False
            End If

            ' Clears every filter row, fills the and/or lists and parameter names, and enables
            ' only row 1.
            Call Init_Params(True)

        Catch ex As Exception

        End Try

        ' Reached after the catch as well, so an exception in the block above still unmutes the
        ' handlers.
        On_Load = False

    End Sub
    ''' <summary>
    ''' Collects into L every descendant of BaseControl whose name matches Key, ignoring case, and
    ''' returns True when L then holds at least one control. A key "abc*" matches names starting
    ''' with abc, "*abc" matches names ending with abc, any other key matches only the exact name,
    ''' and Nothing matches all. Example: "cbop*" finds cbop1 to cbop7, while "cbop3" finds only
    ''' cbop3. L is appended to and never cleared; a Nothing L is replaced by a new list.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        Dim bAdd As Boolean
        Dim brechts As Boolean = False

        If L Is Nothing Then
            L = New List(Of Control)
        End If

        If Key IsNot Nothing Then Key = Key.ToLower

        If BaseControl.HasChildren Then
            For Each Ctrl As Control In BaseControl.Controls
                bAdd = False
                If Key Is Nothing Then
                    bAdd = True
                Else
                    ' Names shorter than the key are skipped before Substring can run past their
                    ' end; the star counts in Key.Length, so "cb*" needs a name of at least three
                    ' characters.
                    If Ctrl.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            ' Suffix match: the last Key.Length-1 characters of the name must
                            ' equal the key without its leading star.
                            If Key.Substring(1) = Ctrl.Name.ToLower.Substring(Ctrl.Name.Length - (Key.Length - 1), Key.Length - 1) Then bAdd = True
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = Ctrl.Name.ToLower.Substring(0, Key.Length - 1) Then bAdd = True
                        Else
                            If Key = Ctrl.Name.ToLower Then bAdd = True
                        End If
                    End If
                End If
                If bAdd Then
                    L.Add(Ctrl)
                    ' With ReturnAtFirstElement, a match stops the descent into the children of
                    ' that control and of every later sibling, but the loop over the siblings goes
                    ' on; the recursive call does not pass the flag on.
                    If ReturnAtFirstElement Then brechts = True
                End If
                ' The recursion reaches controls nested at any depth inside containers.
                If Not brechts Then Call GetControl(Ctrl, Key, L)
            Next
        End If

        ' True when L holds at least one control, counting controls that were already in L before
        ' the call.
        If (L.Count - 1) > -1 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    '''Combobox Parameter, Operator initialisieren
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_Params(Optional ByVal Initialize_ComboBox As Boolean = True)
        
        ' Init_Params is called with False while a saved set is being applied, so the saved-set
        ' selection is kept.
        If Initialize_ComboBox Then ComboboxMAParameter.SelectedIndex = -1

        ' "cb*" reaches all four combo kinds of every row; each is unbound, emptied and disabled,
        ' and an error on one control is ignored so the rest still reset.
        CtrlList.Clear()
        Call GetControl(Me, "cb*", CtrlList)

        For Each c As ComboBox In CtrlList
            Try
                c.DataSource = Nothing
                c.Items.Clear()
                c.Enabled = False
                c.Text = ""
            Catch ex As Exception

            End Try
        Next

        ' Only the and/or combos get the two fixed choices, which Get_SQLWhere compares against
        ' literally.
        CtrlList.Clear()
        Call GetControl(Me, "cbandor*", CtrlList)
        For Each c As ComboBox In CtrlList
            c.Items.Clear()
            c.Items.Add("und")
            c.Items.Add("oder")
        Next

        ' Only row 1 starts enabled; the and/or handler enables the later rows one at a time.
        cbparam1.Enabled = True
        cbop1.Enabled = True
        cbvalue1.Enabled = True
        cbandor1.Enabled = True

        ' Every parameter combo lists the same parameter names; Findrow later maps the chosen name
        ' back to its definition row.
        CtrlList.Clear()
        Call GetControl(Me, "cbparam*", CtrlList)
        For Each c As ComboBox In CtrlList
            For Each dr As DataRow In auswertungen.AuswertungParameter.Rows
                c.Items.Add(dr.Item("Bezeichnung"))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lookup entries built from stored-procedure value lists, each holding a combo name, a key
    ''' value and one display text. The Leave handler reads them to turn typed text into a key; the
    ''' Collection is 1-based.
    ''' </summary>
    Private cblist As New Collection
    ''' <summary>
    ''' When a row's parameter changes, fills that row's operator and value lists from the parameter
    ''' definition and drops any saved or edited WHERE text.
    ''' </summary>
    Private Sub cbparam1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbparam1.SelectedIndexChanged, cbparam2.SelectedIndexChanged, cbparam3.SelectedIndexChanged, cbparam4.SelectedIndexChanged, cbparam5.SelectedIndexChanged, cbparam6.SelectedIndexChanged, cbparam7.SelectedIndexChanged

        If On_Load Then
            Exit Sub
        End If

        WhereModified = False
        PictureBox1.Visible = False

        ' Emptied on every parameter change, so only the lookup texts of the row changed last
        ' remain.
        cblist.Clear()

        ' ParamNr returns the last character of the sender name, for example "3" for cbparam3,
        ' which selects the matching cbop3 and cbvalue3.
        Dim sNr As String = ParamNr(sender.name)
        Dim CtrlName As String = "cbop" & sNr

        dr = Findrow(sender.text)

        CtrlList.Clear()
        Call GetControl(Me, "cbop" & sNr, CtrlList)

        For Each c As ComboBox In CtrlList
            c.Items.Clear()
            ' The Operator column holds the allowed operators separated by semicolons, so "=;<>;>"
            ' gives three items, and the first becomes selected.
            splits = dr.Item("Operator").ToString.Split(";")
            For Each s As String In splits
                c.Items.Add(s)
            Next
            c.SelectedIndex = 0
        Next

        '==Feldbezug

        If dr.Item("Feldbezug").ToString <> "" Then

            ' A Feldbezug starting with SP_ in any case names a stored procedure whose result
            ' table feeds the value combo; any other non-empty text is a fixed semicolon-separated
            ' list.
            If UCase(dr.Item("feldbezug").ToString.Substring(0, 3)) = "SP_" Then ' Stored-Procedure
                Dim dt As New DataTable
                dt = auswertungen.get_rptparam_values(dr.Item("Feldbezug"))
                CtrlList.Clear()
                Call GetControl(Me, "cbvalue" & sNr, CtrlList)
                For Each c As ComboBox In CtrlList
                    c.DataSource = Nothing
                    c.AutoCompleteCustomSource.Clear()
                    c.Items.Clear()
                    ' The table is bound with Bezeichnung shown and KeyValue as SelectedValue,
                    ' which get_where uses when the parameter has two field names.
                    c.DataSource = dt
                    c.DisplayMember = "Bezeichnung"
                    c.ValueMember = "KeyValue"

                    ' The custom autocomplete source lets the user type the key, a search value or
                    ' a combination of them instead of scrolling the list.
                    c.AutoCompleteSource = AutoCompleteSource.CustomSource
                    c.AutoCompleteMode = AutoCompleteMode.SuggestAppend

                    ' Each result row adds four texts: key plus name, key alone, Searchvalue1
                    ' alone, and key plus Searchvalue1. Each is also recorded in cblist with its
                    ' key, so any of them typed by hand resolves to the key on Leave. Example: key
                    ' K1, name Alpha and search value A give "K1 Alpha", "K1", "A" and "K1 A".
                    For Each dr1 As DataRow In dt.Rows
                        c.AutoCompleteCustomSource.Add(dr1.Item("Keyvalue").ToString & " " & dr1("Bezeichnung").ToString)
                        cblist.Add(New cbe(c.Name, dr1("Keyvalue").ToString, dr1("Keyvalue").ToString & " " & dr1("Bezeichnung").ToString))
                        c.AutoCompleteCustomSource.Add(dr1.Item("keyvalue").ToString)
                        cblist.Add(New cbe(c.Name, dr1("Keyvalue").ToString, dr1("Keyvalue").ToString))
                        c.AutoCompleteCustomSource.Add(dr1.Item("Searchvalue1").ToString)
                        cblist.Add(New cbe(c.Name, dr1("Keyvalue").ToString, dr1("Searchvalue1").ToString))
                        c.AutoCompleteCustomSource.Add(dr1.Item("Keyvalue").ToString & " " & dr1("Searchvalue1").ToString)
                        cblist.Add(New cbe(c.Name, dr1("Keyvalue").ToString, dr1("Keyvalue").ToString & " " & dr1("Searchvalue1").ToString))
                    Next
                Next
            Else
                If dr.Item("Feldbezug").ToString <> "" Then
                    ' Example: Feldbezug "ja;nein" puts the two items ja and nein into the value
                    ' combo, with no key values behind them.
                    Dim s() As String = dr.Item("Feldbezug").ToString.Split(";")
                    Dim cbvaluename = "cbvalue" & sNr
                    CtrlList.Clear()
                    Call GetControl(Me, "cbvalue" & sNr, CtrlList)
                    For Each c As ComboBox In CtrlList
                        c.DataSource = Nothing
                        c.Items.Clear()
                        For Each astring As String In s
                            c.Items.Add(astring)
                        Next
                    Next
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Returns the first parameter definition row whose Bezeichnung equals key; with no match the
    ''' function ends without Return and yields Nothing.
    ''' </summary>
    Private Function Findrow(ByVal key As String) As DataRow
        For Each drow As DataRow In auswertungen.AuswertungParameter.Rows
            If drow.Item("Bezeichnung") = key Then
                Return drow
            End If
        Next
    End Function
    ''' <summary>
    '''Gibt Nr.des Controls zurück (cbXXX)
    ''' </summary>
    ''' <param name="s">(Collection.Name)</param>
    ''' <remarks></remarks>
    Private Function ParamNr(ByVal s As String) As String
        ' Only the last character is taken, so this works for row numbers 1 to 9; cbparam7 gives
        ' "7".
        Return s.Substring(Len(s) - 1, 1)
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks>Aufbereitung WhereStatement</remarks>
    Private Sub Get_SQLWhere()
        ' Rebuilds three outputs together: SQLWhere, the readable lines in ParamCollection, and
        ' the combined text handed to auswertungen as FullParam.
        auswertungen.ParamCollection.Clear()
        SQLWhere = ""
        ' A row counts only when its parameter, operator and value are all non-empty; rows 2 to 7
        ' also need the and/or choice of the row before them.
        Dim fullparam As String
        '== Gefüllte Parameter in Collection aufnehmen
        If Me.cbparam1.Text <> "" And Me.cbop1.Text <> "" And Me.cbvalue1.Text <> "" Then
            auswertungen.ParamCollection.Add(Me.cbparam1.Text & " " & Me.cbop1.Text & " " & Me.cbvalue1.Text)
            fullparam = Me.cbparam1.Text & " " & Me.cbop1.Text & " " & Me.cbvalue1.Text
            SQLWhere = SQLWhere & get_where(1)
        End If
        If Me.cbandor1.Text <> "" And Me.cbparam2.Text <> "" And Me.cbop2.Text <> "" And Me.cbvalue2.Text <> "" Then
            ' "und" joins with and, "oder" with or; the conditions are joined left to right
            ' without brackets, so SQL's higher precedence of and over or applies. Example: row 1
            ' A, "oder" B, "und" C gives "A or B and C", which SQL reads as A or (B and C).
            If Me.cbandor1.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(2)
            End If
            If Me.cbandor1.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(2)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor1.Text & " " & Me.cbparam2.Text & " " & Me.cbop2.Text & " " & Me.cbvalue2.Text)
            fullparam = fullparam & "' & Chr(10) & Chr(13) & '" & Me.cbandor1.Text & " " & Me.cbparam2.Text & " " & Me.cbop2.Text & " " & Me.cbvalue2.Text
        End If
        If Me.cbandor2.Text <> "" And Me.cbparam3.Text <> "" And Me.cbop3.Text <> "" And Me.cbvalue3.Text <> "" Then
            If Me.cbandor2.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(3)
            End If
            If Me.cbandor2.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(3)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor2.Text & " " & Me.cbparam3.Text & " " & Me.cbop3.Text & " " & Me.cbvalue3.Text)
            fullparam = fullparam & " " & Me.cbandor2.Text & " " & Me.cbparam3.Text & " " & Me.cbop3.Text & " " & Me.cbvalue3.Text
        End If
        If Me.cbandor3.Text <> "" And Me.cbparam4.Text <> "" And Me.cbop4.Text <> "" And Me.cbvalue4.Text <> "" Then
            If Me.cbandor3.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(4)
            End If
            If Me.cbandor3.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(4)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor3.Text & " " & Me.cbparam4.Text & " " & Me.cbop4.Text & " " & Me.cbvalue4.Text)
            fullparam = fullparam & " " & Me.cbandor3.Text & " " & Me.cbparam4.Text & " " & Me.cbop4.Text & " " & Me.cbvalue4.Text
        End If
        If Me.cbandor4.Text <> "" And Me.cbparam5.Text <> "" And Me.cbop5.Text <> "" And Me.cbvalue5.Text <> "" Then
            If Me.cbandor4.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(5)
            End If
            If Me.cbandor4.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(5)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor4.Text & " " & Me.cbparam5.Text & " " & Me.cbop5.Text & " " & Me.cbvalue5.Text)
            fullparam = fullparam & " " & Me.cbandor4.Text & " " & Me.cbparam5.Text & " " & Me.cbop5.Text & " " & Me.cbvalue5.Text
        End If
        If Me.cbandor5.Text <> "" And Me.cbparam6.Text <> "" And Me.cbop6.Text <> "" And Me.cbvalue6.Text <> "" Then
            If Me.cbandor5.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(6)
            End If
            If Me.cbandor5.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(6)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor5.Text & " " & Me.cbparam6.Text & " " & Me.cbop6.Text & " " & Me.cbvalue6.Text)
            fullparam = fullparam & " " & Me.cbandor5.Text & " " & Me.cbparam6.Text & " " & Me.cbop6.Text & " " & Me.cbvalue6.Text
        End If
        If Me.cbandor6.Text <> "" And Me.cbparam7.Text <> "" And Me.cbop7.Text <> "" And Me.cbvalue7.Text <> "" Then
            If Me.cbandor6.Text = "und" Then
                SQLWhere = SQLWhere & " and " & get_where(7)
            End If
            If Me.cbandor6.Text = "oder" Then
                SQLWhere = SQLWhere & " or " & get_where(7)
            End If
            auswertungen.ParamCollection.Add(Me.cbandor6.Text & " " & Me.cbparam7.Text & " " & Me.cbop7.Text & " " & Me.cbvalue7.Text)
            fullparam = fullparam & " " & Me.cbandor6.Text & " " & Me.cbparam7.Text & " " & Me.cbop7.Text & " " & Me.cbvalue7.Text
        End If

        auswertungen.FullParam = fullparam

        Dim c As Integer

    End Sub
    ''' <summary>
    ''' Builds the SQL condition for filter row nr from its parameter definition, operator and
    ''' value, choosing the field, the type and the quoting from the parameter's Paramtype.
    ''' </summary>
    Private Function get_where(ByVal nr As Integer) As String
        Dim cbparam As New ComboBox
        Dim cbop As New ComboBox
        Dim cbvalue As New ComboBox
        Dim value As String = ""
        Dim fieldname As String = ""
        Dim op As String = cbop.Text

        ' Each lookup clears CtrlList and takes the first match, which for an exact name is the
        ' only one.
        CtrlList.Clear()
        Call GetControl(Me, "cbparam" & Trim(Str(nr)), CtrlList)
        cbparam = CtrlList.Item(0)

        CtrlList.Clear()
        Call GetControl(Me, "cbop" & Trim(Str(nr)), CtrlList)
        cbop = CtrlList.Item(0)

        CtrlList.Clear()
        Call GetControl(Me, "cbvalue" & Trim(Str(nr)), CtrlList)
        cbvalue = CtrlList.Item(0)

        dr = Me.Findrow(cbparam.Text)
        op = cbop.Text

        Dim rettxt As String

        ' Paramtype and dbfeldname may hold two semicolon-separated entries: the first pair is
        ' used with a list selection, the second with free text. Example: dbfeldname "Nr;Name",
        ' Paramtype "INT;VARCHAR" and operator = give "Nr = 7" for a picked item with key 7, and
        ' "Name = 'Alpha'" for typed Alpha.
        Dim ptypes() As String = dr("Paramtype").ToString.Split(";")
        Dim fieldnames() As String = dr("dbfeldname").ToString.Split(";")
        Dim t As String = ""

        If fieldnames.Length > 1 And cbvalue.SelectedIndex > -1 Then
            ' SelectedValue is the KeyValue column when the combo is bound to a stored-procedure
            ' table.
            value = cbvalue.SelectedValue
            fieldname = fieldnames(0)
            t = ptypes(0)
        Else
            value = cbvalue.Text
            If fieldnames.Length > 1 Then
                fieldname = fieldnames(1)
                t = ptypes(1)
            Else
                fieldname = fieldnames(0)
                t = ptypes(0)
            End If

        End If

        ' Single quotes are doubled, so a value like it's becomes it''s inside the SQL string
        ' literal.
        value = Replace(value, "'", "''")

        ' The type match ignores case; text types are quoted, integer types are inserted bare, and
        ' the remaining types build date or boolean conditions.
        Select Case UCase(t)
            Case "VARCHAR", "STRING", "CHAR"
                rettxt = fieldname & " " & op & " '" & value & "'"
            Case "INTEGER", "INT"
                rettxt = fieldname & " " & op & " " & value & ""
            ' The value is a period label from the list; the field must lie between two
            ' dbo.get_dateperiode calls for the matching period key, with 1 and 0 as second
            ' argument.
            Case "DATEPART"
                Select Case value
                    Case "letzte Woche"
                        rettxt = fieldname & " between dbo.get_dateperiode('LastWeek',1) and dbo.get_dateperiode('LastWeek',0)"
                    Case "letzter Monat"
                        rettxt = fieldname & " between dbo.get_dateperiode('LastMonth',1) and dbo.get_dateperiode('LastMonth',0)"
                    Case "letztes Quartal"
                        rettxt = fieldname & " between dbo.get_dateperiode('LastQuarter',1) and dbo.get_dateperiode('LastQuarter',0)"
                    Case "letztes Halbjahr"
                        rettxt = fieldname & " between dbo.get_dateperiode('LastHalfYear',1) and dbo.get_dateperiode('LastHalfYear',0)"
                    Case "letztes Jahr"
                        rettxt = fieldname & " between dbo.get_dateperiode('LastYear',1) and dbo.get_dateperiode('LastYear',0)"

                    Case "aktuelle Woche"
                        rettxt = fieldname & " between dbo.get_dateperiode('ActWeek',1) and dbo.get_dateperiode('ActWeek',0)"
                    Case "aktueller Monat"
                        rettxt = fieldname & " between dbo.get_dateperiode('ActMonth',1) and dbo.get_dateperiode('ActMonth',0)"
                    Case "aktuelles Quartal"
                        rettxt = fieldname & " between dbo.get_dateperiode('ActQuarter',1) and dbo.get_dateperiode('ActQuarter',0)"
                    Case "aktuelles Halbjahr"
                        rettxt = fieldname & " between dbo.get_dateperiode('ActHalfYear',1) and dbo.get_dateperiode('ActHalfYear',0)"
                    Case "aktuelles Jahr"
                        rettxt = fieldname & " between dbo.get_dateperiode('ActYear',1) and dbo.get_dateperiode('ActYear',0)"
                End Select
            ' SQL Server convert style 104 reads dd.mm.yyyy, so the value must be in that form;
            ' the times 00:00:00 and 23:59:59 make a date compare against whole days, not only
            ' midnight.
            Case "DATUM"
                Select Case op
                    ' Equality covers the whole day and <> its complement; > and <= compare
                    ' against the day's last second, >= and < against its first, so each keeps or
                    ' drops the full day. Example: >= d keeps d at 08:00, while > d drops it.
                    Case "="
                        rettxt = fieldname & " >=  convert(datetime,'" & value & " 00:00:00',104) and " & fieldname & " <=  convert(datetime,'" & value & " 23:59:59',104)"
                        '<> , einen Tag umgekehrt
                    Case "<>"
                        rettxt = "(" & fieldname & " <  convert(datetime,'" & value & " 00:00:00',104) or " & fieldname & " >  convert(datetime,'" & value & " 23:59:59',104))"
                    Case ">="
                        rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 00:00:00',104)"
                    Case ">"
                        rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 23:59:59',104)"
                    Case "<"
                        rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 00:00:00',104)"
                    Case "<="
                        rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 23:59:59',104)"
                    Case Else
                        rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 00:00:00',104)"

                End Select
            ' The value is converted to a Date, one day is added, and the field is compared
            ' against that next day's midnight, written again as dd.MM.yyyy for style 104.
            ' Example: with operator < the chosen date is kept in full.
            Case "DATUM+1" 'beim LT Datum ein Tag dazuzählen
                Dim d As Date
                ' The implicit String to Date conversion follows the current culture and throws
                ' for text that is not a date.
                d = value
                d = DateAdd(DateInterval.Day, 1, d)
                value = d.ToString("dd.MM.yyyy")
                rettxt = fieldname & " " & op & " convert(datetime,'" & value & " 00:00:00',104)"
            ' TRUE or JA in any case becomes 1; any other value becomes 0.
            Case "BOOLEAN"
                If UCase(value) = "TRUE" Or UCase(value) = "JA" Then
                    rettxt = fieldname & " " & op & " 1"
                Else
                    rettxt = fieldname & " " & op & " 0"
                End If
            Case Else

        End Select
        Return rettxt
    End Function

    ''' <summary>
    ''' When a row's value combo drops down and the row's parameter type is exactly Datum, opens a
    ''' calendar dialog and writes the chosen date into that combo.
    ''' </summary>
    Private Sub cbvalue1_DropDown(sender As Object, e As System.EventArgs) Handles cbvalue1.DropDown, _
    cbvalue2.DropDown, cbvalue3.DropDown, cbvalue4.DropDown, cbvalue5.DropDown, cbvalue6.DropDown, cbvalue7.DropDown
        Try
            Dim sNr As String = ParamNr(sender.name)
            Dim n As Integer = CInt(sNr)
            Dim cbparam As New ComboBox
            Dim cbop As New ComboBox
            Dim cbvalue As New ComboBox

            CtrlList.Clear()
            Call GetControl(Me, "cbparam" & Trim(Str(n)), CtrlList)
            cbparam = CtrlList.Item(0)

            CtrlList.Clear()
            Call GetControl(Me, "cbvalue" & Trim(Str(n)), CtrlList)
            cbvalue = CtrlList.Item(0)

            ' With no parameter chosen, Findrow yields Nothing, dr.Item throws, and the empty
            ' catch leaves the drop-down as it is.
            dr = Me.Findrow(cbparam.Text())

            If dr.Item("Paramtype") = "Datum" Then
                Dim P As Point
                P = cbvalue.PointToClient(Cursor.Position)
                Dim calform As New frmCalendar
                ' Placed at fixed offsets from the form's position, using the combo's top and
                ' width.
                calform.Top = Me.Top + (cbvalue.Top) + 200
                calform.Left = Me.Left + (cbvalue.Width) + 399
                calform.ShowDialog()
                If calform.DialogResult = Windows.Forms.DialogResult.OK Then
                    CtrlList.Clear()
                    ' The row's value combo is looked up again, receives the date part of the
                    ' calendar's selection start, and gets the focus.
                    Call GetControl(Me, "cbvalue" & Trim(Str(n)), CtrlList)
                    cbparam = CtrlList.Item(0)
                    cbparam.Text = calform.MonthCalendar1.SelectionRange.Start.Date
                    cbparam.Focus()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Init_Params(True) also clears the saved-set selection along with all rows.
    ''' </summary>
    Private Sub BtnInitParam_Click(sender As Object, e As EventArgs) Handles BtnInitParam.Click
        Init_Params(True)
    End Sub

    ''' <summary>
    ''' Choosing and/or in row N enables all four combos of row N+1.
    ''' </summary>
    Private Sub cbandor1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbandor1.SelectedIndexChanged, cbandor2.SelectedIndexChanged, cbandor3.SelectedIndexChanged, cbandor3.SelectedIndexChanged, cbandor4.SelectedIndexChanged, cbandor5.SelectedIndexChanged, cbandor6.SelectedIndexChanged

        If On_Load Then
            Exit Sub
        End If

        WhereModified = False
        PictureBox1.Visible = False

        ' s holds the digit as text; adding 1 converts it numerically, so "2" + 1 gives 3, which
        ' becomes "3" again when stored back in the String field.
        s = ParamNr(sender.name)
        s = s + 1

        CtrlList.Clear()
        Call GetControl(Me, "cbparam" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Enabled = True
        Next

        CtrlList.Clear()
        Call GetControl(Me, "cbop" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Enabled = True
        Next

        CtrlList.Clear()
        Call GetControl(Me, "cbvalue" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Enabled = True
        Next

        CtrlList.Clear()
        Call GetControl(Me, "cbandor" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Enabled = True
        Next

    End Sub
    ''' <summary>
    ''' Clears and disables the row after s and blanks the and/or choice that linked to it, so
    ''' Get_SQLWhere skips that row. Example: s "2" clears row 3 and the text of cbandor2.
    ''' </summary>
    Private Sub Init_ParamRow(ByVal s As String)
        s = s + 1

        CtrlList.Clear()
        Call GetControl(Me, "cbparam" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            Try
                c.Text = ""
            Catch ex As Exception

            End Try
            c.Enabled = False
        Next

        CtrlList.Clear()
        Call GetControl(Me, "cbop" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Text = ""
            c.Enabled = False
        Next

        CtrlList.Clear()
        Call GetControl(Me, "cbvalue" & s, CtrlList)
        For Each c As ComboBox In CtrlList
            c.Text = ""
            c.Enabled = False
        Next

        CtrlList.Clear()
        ' s now holds the next row number, so s - 1 is the original row, whose and/or combo links
        ' to the cleared row.
        Call GetControl(Me, "cbandor" & (s - 1), CtrlList)
        For Each c As ComboBox In CtrlList
            c.Text = ""
        Next

    End Sub
    ''' <summary>
    ''' Delete button N passes N and so removes row N+1; buttons 1 to 6 cover rows 2 to 7.
    ''' </summary>
    Private Sub BtnParamDel1_Click(sender As Object, e As EventArgs) Handles BtnParamDel1.Click, _
    BtnParamDel2.Click, BtnParamDel3.Click, BtnParamDel4.Click, BtnParamDel5.Click, BtnParamDel6.Click
        Init_ParamRow(ParamNr(sender.name))
    End Sub
    ''' <summary>
    ''' Serializes all filter rows into one string and saves it, with the titles and print flag, as
    ''' a named parameter set; then reloads the set list and applies the saved set.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        On_Load = True
        Dim params, andor, values, ops, cbname As String
        'And und Oder
        CtrlList.Clear()
        Call GetControl(Me, "cbandor*", CtrlList)
        For Each c As ComboBox In CtrlList
            ' Each section lists entries "n~text;" in control order and ends with "|", for example
            ' "1~und;2~oder;...|1~Name;...|"; the values section comes last without a closing bar.
            ' The loader reads parameters and operators by position, so the control order must
            ' match across the sections.
            andor = andor & ParamNr(c.Name) & "~" & c.Text & ";"
        Next
        andor = andor & "|"
        'Parameter
        CtrlList.Clear()
        Call GetControl(Me, "cbparam*", CtrlList)
        For Each c As ComboBox In CtrlList
            params = params & ParamNr(c.Name) & "~" & c.Text & ";"
        Next
        params = params & "|"
        'Operator
        CtrlList.Clear()
        Call GetControl(Me, "cbop*", CtrlList)
        For Each c As ComboBox In CtrlList
            ops = ops & ParamNr(c.Name) & "~" & c.Text & ";"
        Next
        ops = ops & "|"
        'Werte
        CtrlList.Clear()
        Call GetControl(Me, "cbval*", CtrlList)
        For Each c As ComboBox In CtrlList
            values = values & ParamNr(c.Name) & "~" & c.Text & ";"
        Next

        ' An empty name, which is also what InputBox returns on cancel, saves nothing.
        cbname = InputBox("Bezeichnung für die Parameter:", "Auswertungsparameter sichern")

        ' A hand-edited WHERE text is saved with the set; otherwise an empty string is stored, and
        ' the WHERE is rebuilt from the rows when the set is loaded.
        If Not WhereModified Then
            If Not cbname = "" Then
                auswertungen.Save_MAParameter(auswertungen.Auswertung.iAuswertungNr.Value,
                                                      cbname, andor & params & ops & values,
                                                      Me.txtTitel1.Text, Me.txtTitel2.Text,
                                                      Me.checkboxprintparam.Checked, "")
            End If
        Else
            If Not cbname = "" Then
                auswertungen.Save_MAParameter(auswertungen.Auswertung.iAuswertungNr.Value,
                                                      cbname, andor & params & ops & values,
                                                      Me.txtTitel1.Text, Me.txtTitel2.Text,
                                                      Me.checkboxprintparam.Checked, SQLWhere)
            End If
        End If
      
        ' Rebinding the combo fires its SelectedIndexChanged, which On_Load still mutes here.
        If auswertungen.MitarbeiterAuswertungsparameter.Rows.Count > 0 Then
            Me.ComboboxMAParameter.Visible = True
            Try
                Me.ComboboxMAParameter.DataSource = Nothing
                Me.ComboboxMAParameter.DataSource = auswertungen.MitarbeiterAuswertungsparameter
                Me.ComboboxMAParameter.DisplayMember = "Beschreibung"
                Me.ComboboxMAParameter.ValueMember = "Mitarbeiter_AuswertungsparameterNr"
            Catch ex As Exception

            End Try
        Else
            Me.ComboboxMAParameter.Visible = False
        End If
      
        ' Unmuted before the loop, so the direct call below actually loads the new set.
        On_Load = False

        Try
            ' The set is found by its name, and dr.Item(0) is used as the key for SelectedValue.
            For Each dr As DataRow In auswertungen.MitarbeiterAuswertungsparameter.Rows
                If dr.Item("Beschreibung") = cbname Then
                    Me.ComboboxMAParameter.SelectedValue = dr.Item(0)
                    Call ComboboxMAParameter_SelectedIndexChanged(sender, e)
                End If
            Next
        Catch
        End Try
         
    End Sub
    ''' <summary>
    ''' Applies a saved parameter set: the titles, the print flag, an optional WHERE text, and the
    ''' four serialized sections put back into the filter rows.
    ''' </summary>
    Private Sub ComboboxMAParameter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboboxMAParameter.SelectedIndexChanged


        If On_Load Then
            Exit Sub
        End If
        ' Local copy of the flag, because the combo fills below fire change handlers that clear
        ' WhereModified.
        Dim SQLWhere_modified As Boolean = False 'Bei Laden

        WhereModified = False
        PictureBox1.Visible = False

        Try
            'Gespeicherte auswertungparamter
            Dim params As String = ""
            For Each dr As DataRow In auswertungen.MitarbeiterAuswertungsparameter.Rows
                ' The row whose key equals the combo's SelectedValue supplies the data; a
                ' non-empty SQLWhere in that row replaces the built filter.
                If dr.Item("Mitarbeiter_AuswertungsparameterNr") = Me.ComboboxMAParameter.SelectedValue Then
                    params = dr.Item("Parameterdaten")
                    Me.txtTitel1.Text = dr.Item("Titelzeile1")
                    Me.txtTitel2.Text = dr.Item("Titelzeile2")
                    Me.checkboxprintparam.Checked = dr.Item("ParamPrint")
                    If dr.Item("SQLWhere").ToString <> "" Then
                        SQLWhere = dr.Item("SQLWhere").ToString
                        WhereModified = True
                        SQLWhere_modified = True
                        PictureBox1.Visible = True
                    End If
                End If
            Next
            ' A set without parameter data only changes the titles, the print flag and the WHERE
            ' text.
            If params = "" Then Exit Sub

            ' False keeps the saved-set selection while all rows are cleared.
            Call Init_Params(False)

            '==Parameter auftrennen
            Dim Tokens As String() = params.Split("|") 'Und/Oder
            Dim andor As String = Tokens(0)
            Dim params1 As String = Tokens(1)
            Dim ops As String = Tokens(2)
            Dim vals As String = Tokens(3)
            ' --> Combos definieren
            For i As Integer = 6 To 0 Step -1
                Dim valsplits As String() = vals.ToString.Split(";")
                ' Entries of two characters or less, like "3~", carry no value, so that row is
                ' skipped; i selects the position in each section, while the row number i1 is read
                ' from the value entry.
                If valsplits(i).ToString.Length > 2 Then
                    Dim value1() As String = valsplits(i).Split("~")
                    Dim i1 As Integer = value1(0)
                    Dim value As String = value1(1)
                    'Parameter
                    Dim par1 As String() = params1.Split(";")
                    Dim par2() As String = par1(i).Split("~")
                    Dim par As String = par2(1)
                    'Operator
                    Dim op1 As String() = ops.Split(";")
                    Dim op2() As String = op1(i).Split("~")
                    Dim op As String = op2(1)
                    'And/Or
                    Dim andor1 As String
                    If i > 0 Then
                        Dim andor2 As String = andor.Split(";")(i - 1)
                        Dim andor3() As String = andor2.Split("~")
                        andor1 = andor3(1)
                    End If
                    'Parameter
                    Dim ctllist As New List(Of Control)
                    ' A local list keeps these lookups apart from CtrlList, which the handlers
                    ' fired by the selections below also use.
                    Call GetControl(Me, "cbparam" & Trim(Str(i1)), ctllist)
                    Dim c As ComboBox = ctllist(0)
                    Dim found As Boolean = False
                    ' Setting SelectedIndex fires the parameter handler, which refills this row's
                    ' operator and value lists, so operator and value are set after it; a text not
                    ' found in the list is written as free text instead.
                    For j As Integer = 0 To c.Items.Count - 1
                        If c.Items(j).ToString = par Then
                            c.SelectedIndex = j
                            found = True
                        End If
                    Next
                    If Not found Then c.Text = par
                    'Operator
                    ctllist.Clear()
                    Call GetControl(Me, "cbop" & Trim(Str(i1)), ctllist)
                    c = ctllist(0)
                    found = False
                    For j As Integer = 0 To c.Items.Count - 1
                        If c.Items(j).ToString = op Then
                            c.SelectedIndex = j
                            found = True
                        End If
                    Next
                    If Not found Then c.Text = op
                    'value
                    ctllist.Clear()
                    Call GetControl(Me, "cbvalue" & Trim(Str(i1)), ctllist)
                    c = ctllist(0)
                    found = False
                    For j As Integer = 0 To c.Items.Count - 1
                        If c.Items(j).ToString = value Then
                            c.SelectedIndex = j
                            found = True
                        End If
                    Next
                    If Not found Then c.Text = CStr(value)
                    'and/or
                    ctllist.Clear()
                    Call GetControl(Me, "cbandor" & Trim(Str(i1)), ctllist)
                    c = ctllist(0)
                    found = False
                    For j As Integer = 0 To c.Items.Count - 1
                        If c.Items(j).ToString = andor1 Then
                            c.SelectedIndex = j
                            found = True
                        End If
                    Next
                    If Not found Then c.Text = CStr(andor1)
                End If
            Next
            'Nach Init_params SQLWhere_modified=true setzen wegen Pictureindikator
            If SQLWhere_modified Then
                WhereModified = True
                PictureBox1.Visible = True
            End If
        Catch ex As Exception
        End Try
       
    End Sub
    Private Sub ComboboxMAParameter_VisibleChanged(sender As Object, e As System.EventArgs) Handles ComboboxMAParameter.VisibleChanged
        btnDeleteSavedParam.Visible = ComboboxMAParameter.Visible
    End Sub
    ''' <summary>
    ''' Deletes the selected saved set and resets the titles and print flag; with no selection
    ''' nothing happens, and the filter rows keep their contents.
    ''' </summary>
    Private Sub btnDeleteSavedParam_Click(sender As Object, e As EventArgs) Handles btnDeleteSavedParam.Click
        On_Load = True
        If Me.ComboboxMAParameter.SelectedIndex = -1 Then
            On_Load = False
            Exit Sub
        End If
        ' SelectedValue is the Mitarbeiter_AuswertungsparameterNr of the chosen set.
        auswertungen.Delete_Parameter(Me.ComboboxMAParameter.SelectedValue)
        'Felder löschen
        Me.txtTitel1.Text = Me.TreeAuswertungen.SelectedNode.Text
        Me.txtTitel2.Text = ""
        Me.checkboxprintparam.Checked = True
        'ComboboxMAParameter löschen
        If auswertungen.MitarbeiterAuswertungsparameter.Rows.Count > 0 Then
            Me.ComboboxMAParameter.Visible = True
            Try
                Me.ComboboxMAParameter.DataSource = Nothing
                Me.ComboboxMAParameter.DataSource = auswertungen.MitarbeiterAuswertungsparameter
                Me.ComboboxMAParameter.DisplayMember = "Beschreibung"
                Me.ComboboxMAParameter.ValueMember = "Mitarbeiter_AuswertungsparameterNr"
                Me.ComboboxMAParameter.SelectedIndex = -1
            Catch ex As Exception

            End Try
            On_Load = False
        Else
            Me.ComboboxMAParameter.Visible = False
            On_Load = False
        End If

    End Sub
    Private Sub AlleKnotenSchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleKnotenSchliessenToolStripMenuItem.Click
        TreeAuswertungen.CollapseAll()
    End Sub
    Private Sub AlleKnotenÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleKnotenÖffnenToolStripMenuItem.Click
        TreeAuswertungen.ExpandAll()
    End Sub
    ''' <summary>
    ''' Opens the WHERE text in an editor; the text is built from the current rows first, unless it
    ''' was already modified.
    ''' </summary>
    Private Sub btnEditSQL_Click(sender As Object, e As EventArgs) Handles btnEditSQL.Click

        If Not WhereModified Then
            Call Get_SQLWhere()
        End If

        Dim frm As New frmEditWhere
        frm.sql = SQLWhere
        frm.ShowDialog()
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' OK with text makes that text the fixed WHERE until a filter row changes; OK with
            ' empty text goes back to building from the rows; Cancel changes nothing.
            If frm.sql <> "" Then
                SQLWhere = frm.sql
                WhereModified = True
                PictureBox1.Visible = True
            Else
                WhereModified = False
                PictureBox1.Visible = False
            End If
        End If
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Any operator change by the user drops a saved or edited WHERE text.
    ''' </summary>
    Private Sub cbop1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbop1.SelectedIndexChanged, cbop2.SelectedIndexChanged, cbop3.SelectedIndexChanged, cbop4.SelectedIndexChanged, cbop5.SelectedIndexChanged, cbop6.SelectedIndexChanged, cbop7.SelectedIndexChanged
        If On_Load Then
            Exit Sub
        End If
        WhereModified = False
        PictureBox1.Visible = False
    End Sub
    ''' <summary>
    ''' Value changes count on every keystroke as well, through TextChanged.
    ''' </summary>
    Private Sub cbvalue1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbvalue7.SelectedIndexChanged, cbvalue6.SelectedIndexChanged, cbvalue5.SelectedIndexChanged, cbvalue4.SelectedIndexChanged, cbvalue3.SelectedIndexChanged, cbvalue2.SelectedIndexChanged, cbvalue1.SelectedIndexChanged, _
        cbvalue1.TextChanged, cbvalue2.TextChanged, cbvalue3.TextChanged, cbvalue4.TextChanged, cbvalue5.TextChanged, cbvalue6.TextChanged, cbvalue7.TextChanged

        If On_Load Then
            Exit Sub
        End If
        WhereModified = False
        PictureBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Follows the same data path as showreport but opens the report in design mode; any exception
    ''' shows the same message instead.
    ''' </summary>
    Private Sub tsbtnReportDesign_Click(sender As System.Object, e As System.EventArgs) Handles tsbtnReportDesign.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            auswertungen.TitelZeile1 = txtTitel1.Text
            auswertungen.TitelZeile2 = txtTitel2.Text

            If Not WhereModified Then
                Call Get_SQLWhere()
            End If

            Auswertungsdaten = auswertungen.Get_Auswertungsdaten(auswertungen.Auswertung.sSQL.Value, SQLWhere, auswertungen.Auswertung.sSQLType.Value)

            Dim frm As New frmcrreporting(Auswertungsdaten, auswertungen.Auswertung.iAuswertungNr.Value, auswertungen, checkboxprintparam.Checked, True)
            frm.Text = "Auswertung " & Me.TreeAuswertungen.SelectedNode.Text
            frm.MdiParent = MdiParent
            Me.Cursor = Cursors.Default

            frm.Show()
            frm.DesignReport()

        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Keine Auswertung für die Bearbeitung ausgewählt")

        End Try

    End Sub

    ''' <summary>
    ''' The security listing and screen print run only when the typed password matches.
    ''' </summary>
    Private Sub TSBtnSetSecurityObject_Click(sender As System.Object, e As System.EventArgs) Handles TSBtnSetSecurityObject.Click
        If InputBox("Passwort:") <> "<ADMIN_PASSWORD>" Then
            Exit Sub
        Else
            sec.List_Form_Controls(Me)
            Call sec.Print_Screen(Me)
        End If
    End Sub

    ''' <summary>
    ''' F1 in the first value combo, when it is bound to a table, opens a selection grid on a copy
    ''' of that table; a non-empty pick replaces the combo text. Only cbvalue1 has this handler.
    ''' </summary>
    Private Sub cbvalue1_KeyDown(sender As Object, e As KeyEventArgs) Handles cbvalue1.KeyDown

        If e.KeyCode = Keys.F1 AndAlso cbvalue1.DataSource IsNot Nothing Then

            Dim dt As New DataTable
            dt = cbvalue1.DataSource
            Dim dtnew As New DataTable
            ' The copy keeps the dialog's grid away from the combo's bound table.
            dtnew = dt.Copy

            Dim f As New frmDataSelect
            f.C1Daten.DataSource = dtnew
            f.C1Daten.DataMember = dtnew.TableName

            f.ShowDialog()
            If Not f.SelectedValue = "" Then
                cbvalue1.Text = f.SelectedValue
            End If
        End If

    End Sub

    ''' <summary>
    ''' On leaving a value combo, finds cblist entries for that combo whose text equals what was
    ''' typed, and sets the combo's SelectedValue to their key so get_where can use it. Example:
    ''' typed "K1 A" sets SelectedValue to K1.
    ''' </summary>
    Private Sub cbvalue1_Leave(sender As Object, e As EventArgs) Handles cbvalue1.Leave, _
        cbvalue2.Leave, cbvalue3.Leave, cbvalue4.Leave, cbvalue5.Leave, cbvalue6.Leave, cbvalue7.Leave

        Try
            Dim sNr As String = ParamNr(sender.name)
            Dim n As Integer = CInt(sNr)
            Dim cbparam As New ComboBox
            Dim cbop As New ComboBox
            Dim cbvalue As New ComboBox

            CtrlList.Clear()
            Call GetControl(Me, "cbvalue" & Trim(Str(n)), CtrlList)
            cbvalue = CtrlList.Item(0)

            ' Collection indices start at 1; if several entries match, the last one wins.
            For icounter As Integer = 1 To cblist.Count
                Dim cbe As cbe = cblist.Item(icounter)
                If cbe.ComboboxName = cbvalue.Name And cbe.Name = cbvalue.Text Then
                    cbvalue.SelectedValue = cbe.Keyvalue
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
End Class
