' Wraps a single Pruefplan record held in the inherited data-access fields, and keeps a working
' table of its Definition assignments. Get_Data and Add_New fill the record fields. Save_Data,
' Create_Copy, Delete_Data and Delete stamp the author and time and write through the shared conn,
' which they open and close around each call. The Get_* grid and list loaders use their own
' SqlConnection built from sConnectionString. Assignments are read into Definition_Pruefplan,
' edited in that table and in a tree whose node tags hold row keys, and written back by
' Save_Definition_Pruefplan, so the tree and the table must stay in step between those calls.
Imports AssetMgmt.db.clsStammdaten
Public Class clspruefplan
    Inherits AssetMgmt.db.clsPruefplan
    Public daten As DataTable = New DataTable
    ''' <summary>
    ''' Set True by Create_Copy and Add_New after an insert, and back to False by the update and
    ''' delete methods, so callers can tell a just-inserted record from a loaded one.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable
    Public Zeitpunkt As DataTable = New DataTable
    Public Periodizitaet As DataTable = New DataTable
    Public Prioritaet As DataTable = New DataTable
    Public VerantwortungISI As DataTable = New DataTable
    Public VerantwortungPlan As DataTable = New DataTable
    Public Verantwortung As DataTable = New DataTable
    Private stammdaten As AssetMgmt.db.clsStammdaten = New AssetMgmt.db.clsStammdaten
    Private SpaltenTitel As New Utils.Tabellenspalte
    ''' <summary>
    ''' Working copy of the assignment rows. Columns are used by index: 0 key, 1 DefinitionNr, 2
    ''' Pruefplannr, 3 valid-until date, 4 active flag, 5 created, 6 changed, 7 author number, 8
    ''' display text.
    ''' </summary>
    Private Definition_Pruefplan As DataTable = New DataTable
    Private clsDefinition_Pruefplan As DB.clsDefinition_Pruefplan = New DB.clsDefinition_Pruefplan
    Public Terminierung As DataTable = New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            MutiererText = mMutierer
        End Get
        Set(ByVal Value As String)
            mMutierer = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads each lookup table once, through stammdaten.Get_Stammdaten, by table name and column.
    ''' The instance can then serve dropdowns without further queries.
    ''' </summary>
    Public Sub New()
        Zeitpunkt = stammdaten.Get_Stammdaten("Zeitpunkt", "Beschreibung")
        Periodizitaet = stammdaten.Get_Stammdaten("Periodizitaet", "Bezeichnung")
        Prioritaet = stammdaten.Get_Stammdaten("Prioritaet", "Bezeichnung")
        VerantwortungISI = stammdaten.Get_Stammdaten("VerantwortungIsi", "Bezeichnung")
        Verantwortung = stammdaten.Get_Stammdaten("Verantwortung", "Bezeichnung")
        Terminierung = stammdaten.Get_Stammdaten("Terminierung", "Bezeichnung")

        'fehlende Verwendung
        VerantwortungPlan = stammdaten.Get_Stammdaten("VerantwortungIsi", "Bezeichnung")
    End Sub

    ''' <summary>
    ''' Releases the base class first and then the lookup tables. The empty Catch means an exception
    ''' on one table quietly skips the Dispose calls after it.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
        Try
            Zeitpunkt.Dispose()
            Periodizitaet.Dispose()
            Prioritaet.Dispose()
            VerantwortungISI.Dispose()
            Verantwortung.Dispose()
            stammdaten = Nothing
            Definition_Pruefplan.Dispose()
            VerantwortungPlan.Dispose()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Builds a display string for an author number from the Mitarbeiter table. An unknown number
    ''' comes back in braces, e.g. 42 gives "{42}". A found row gives "Name Vorname, Tgnummer", and
    ''' any exception gives "".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Try
            Dim Mitarbeiter As New DB.clsMitarbeiter
            Dim daten As DataTable = New DataTable
            Mitarbeiter.cpMainConnectionProvider = conn
            Mitarbeiter.iMitarbeiternr = nr
            daten = Mitarbeiter.SelectOne
            Dim s As String
            If daten.Rows.Count = 0 Then
                s = "{" & nr.ToString & "}"
            Else
                s = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString
            End If
            Mitarbeiter.Dispose()
            daten.Dispose()
            Get_Mutierer = s
        Catch
            Get_Mutierer = ""
        End Try
    End Function
    ''' <summary>
    ''' Loads record Nr into the inherited fields, with daten holding the selected row. The author
    ''' text is resolved afterwards, and a null iMutierer makes .Value throw, which leaves
    ''' MutiererText empty.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iPruefplanNr = Nr
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)
        Try
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Writes the currently loaded fields back. First it overwrites the author with the number held
    ''' by clsmitarbeiter and the change time with Now.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = CInt(clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = Now
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' With a Basenr, loads that record first. Without one, it copies whatever fields are already
    ''' loaded. It then swaps in a fresh key from the key table, resets both timestamps, inserts the
    ''' result as a new row, and returns the new key.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        Dim ClsKey As New DB.clsMyKey_Tabelle
        ClsKey.cpMainConnectionProvider = conn
        ' Keys come from the key table named "Pruefplan", not from the database on insert. Add_New
        ' uses the same key source.
        Dim NewKey As Long = ClsKey.get_dbkey("Pruefplan")
        ClsKey.Dispose()

        cpMainConnectionProvider = conn

        iPruefplanNr = NewKey
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = CInt(clsmitarbeiter.iMitarbeiternr)
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)
        Neuer_Datensatz = True
        Return NewKey
    End Function
    ''' <summary>
    ''' Soft delete: the record stays in place and only bAktiv is cleared.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        ' An already inactive record returns here without writing, so its author and change time
        ' stay as they were.
        If Not bAktiv.Value Then Exit Function
        cpMainConnectionProvider = conn
        bAktiv = False
        daMutiert_am = Now
        iMutierer = CInt(clsmitarbeiter.iMitarbeiternr)
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Hard delete through the base class, which removes the row itself, unlike Delete_Data.
    ''' </summary>
    Public Overloads Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        cpMainConnectionProvider = conn
        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Creates and inserts a record with default values. The valid-until date is the far-future
    ''' 31.12.2099 and the first due date is one day after now.
    ''' </summary>
    Public Function Add_New() As Integer

        Dim ClsKey As New DB.clsMyKey_Tabelle
        ClsKey.cpMainConnectionProvider = conn
        Dim NewKey As Long = ClsKey.get_dbkey("Pruefplan")
        ClsKey.Dispose()

        iPruefplanNr = NewKey
        daGueltig_Bis = "31.12.2099"
        iPrioritaetNr = 0
        iPeriodizitaetNr = 0
        iZeitpunktNr = 0
        sBeschreibung = ""
        sPruefgegenstand = ""
        sHilfsmittel = ""
        sMassnahmen = ""
        iVerantwortungISINr = 0
        sBeschreibung = ""
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = CInt(clsmitarbeiter.iMitarbeiternr)
        daErstmals_am = DateAdd(DateInterval.Day, 1, Now)
        iTerminierungID = 0

        cpMainConnectionProvider = conn
        Try
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iPruefplanNr.Value
    End Function

    Public Function Get_Pruefplan(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Key As Integer)
        Try
            Dim ds As New DataSet
            Dim Conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", Conn)
            Dim CMD As New SqlClient.SqlCommand
            CMD.CommandText = "sp_get_pruefplan"
            CMD.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            CMD.CommandType = CommandType.StoredProcedure
            CMD.Connection = Conn
            Try
                Conn.ConnectionString = sConnectionString
                Conn.Open()
                da.SelectCommand = CMD
                da.Fill(ds, "Datatable1")
                ' Clearing DataSource before assigning the new table makes the grid drop its old
                ' binding and columns, so the new column set is applied.
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName
                ' Column captions are applied after binding, so they act on the columns the new
                ' table has just produced.
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefplan", ds.Tables(0), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Conn.Close()
                da.Dispose()
                CMD.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Key As Integer, Optional ByVal Searchstring As String = "")
        Try
            Dim ds As New DataSet
            Dim Conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", Conn)
            Dim CMD As New SqlClient.SqlCommand
            CMD.CommandText = "sp_get_pruefplan"
            CMD.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            CMD.Parameters.Add(New SqlClient.SqlParameter("@Searchstring", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Searchstring))
            CMD.CommandType = CommandType.StoredProcedure
            CMD.Connection = Conn
            Try
                Conn.ConnectionString = sConnectionString
                Conn.Open()
                da.SelectCommand = CMD
                da.Fill(ds, "Datatable1")
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefplan", ds.Tables(0), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Conn.Close()
                da.Dispose()
                CMD.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Replaces the contents of Definition_Pruefplan with the assignments of plan Key. It adds each
    ''' row's Bezeichnung to cb as a checked item, appending to whatever the list already holds.
    ''' </summary>
    Public Function Get_Definition_Pruefplan(ByVal Key As Integer, ByRef cb As System.Windows.Forms.CheckedListBox)
        Definition_Pruefplan.Rows.Clear()
        Try
            Dim Conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", Conn)
            Dim CMD As New SqlClient.SqlCommand
            CMD.CommandText = "sp_get_definition_pruefplan"
            CMD.Parameters.Add(New SqlClient.SqlParameter("@pruefplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            CMD.CommandType = CommandType.StoredProcedure
            CMD.Connection = Conn
            Try
                Conn.ConnectionString = sConnectionString
                Conn.Open()
                da.SelectCommand = CMD
                da.Fill(Definition_Pruefplan)
                For Each dr As DataRow In Definition_Pruefplan.Rows
                    cb.Items.Add(dr.Item("Bezeichnung"), True)
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Conn.Close()
                da.Dispose()
                CMD.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' CheckedListBox variant: rejects a DefinitionNr already present in any row, active or not.
    ''' The new row leaves column 0 empty, so it carries no key for the tree-based save.
    ''' </summary>
    Public Function Add_new_Zuordnung(ByVal Pruefplannr As Integer, ByVal DefinitionNr As Integer, ByVal nodetext As String, ByRef chkcb As System.Windows.Forms.CheckedListBox)
        For Each dr As DataRow In Definition_Pruefplan.Rows
            If dr.Item(1) = DefinitionNr Then
                MsgBox("Die Beziehung zu '" & nodetext & "' ist bereits vorhanden", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        Next
        Dim ndr As DataRow = Definition_Pruefplan.NewRow
        ndr.Item(1) = DefinitionNr
        ndr.Item(2) = Pruefplannr
        ndr.Item(3) = "31.12.2099"
        ndr.Item(4) = True
        ndr.Item(5) = Now
        ndr.Item(6) = Now
        ndr.Item(7) = clsmitarbeiter.iMitarbeiternr.Value
        ndr.Item(8) = nodetext
        Definition_Pruefplan.Rows.Add(ndr) 'Add das Datarow  ins Datatable
        ' Item text combines the node text with the valid-until value, e.g. "Name | 31.12.2099",
        ' formatted as the column stores it.
        chkcb.Items.Add(nodetext & " | " & ndr.Item(3).ToString, True)
    End Function

    ''' <summary>
    ''' Tree variant of the loader: it refills Definition_Pruefplan and then rebuilds the whole tree
    ''' from it.
    ''' </summary>
    Public Function Get_Definition_Pruefplan(ByVal Key As Integer, ByRef tree As DevComponents.AdvTree.AdvTree)
        Definition_Pruefplan.Rows.Clear()
        Try
            Dim Conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", Conn)
            Dim CMD As New SqlClient.SqlCommand
            CMD.CommandText = "sp_get_definition_pruefplan"
            CMD.Parameters.Add(New SqlClient.SqlParameter("@pruefplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            CMD.CommandType = CommandType.StoredProcedure
            CMD.Connection = Conn
            Try
                Conn.ConnectionString = sConnectionString
                Conn.Open()
                da.SelectCommand = CMD
                da.Fill(Definition_Pruefplan)
                Set_Zuordnungnodes(Definition_Pruefplan, tree)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Conn.Close()
                da.Dispose()
                CMD.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Public Function Add_new_Zuordnung(ByVal Pruefplannr As Integer, ByVal DefinitionNr As Integer, ByVal nodetext As String, ByRef tree As DevComponents.AdvTree.AdvTree)
        For Each dr As DataRow In Definition_Pruefplan.Rows
            ' An existing row blocks the add only if it has the same DefinitionNr and is either
            ' active or already expired. An inactive row whose date still lies ahead does not
            ' block a new one.
            If dr.Item(1) = DefinitionNr And (dr.Item(4) = True Or dr.Item(3) < Now) Then
                MsgBox("Die Beziehung zu '" & nodetext & "' ist bereits vorhanden", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        Next
        Dim ndr As DataRow = Definition_Pruefplan.NewRow
        ' Temporary key from day, hour, minute and second. Its two-digit day part is at least 01,
        ' so the eight digits read as a number above 1000000, e.g. "05090703" is 5090703. That
        ' keeps every such key above the 100000 limit that Save_Definition_Pruefplan uses to spot
        ' unsaved rows.
        ndr.Item(0) = Format(Now(), "ddhhmmss")
        ndr.Item(1) = DefinitionNr
        ndr.Item(2) = Pruefplannr
        ndr.Item(3) = "31.12.2099"
        ndr.Item(4) = True
        ndr.Item(5) = Now
        ndr.Item(6) = Now
        ndr.Item(7) = clsmitarbeiter.iMitarbeiternr.Value
        ndr.Item(8) = nodetext
        Definition_Pruefplan.Rows.Add(ndr) 'Add das Datarow  ins Datatable
        Set_Zuordnungnodes(Definition_Pruefplan, tree)
    End Function
    ''' <summary>
    ''' Rebuilds the tree with one node per row, tagged with the row key. Each node gets one child
    ''' whose Text holds the valid-until date and whose Tag holds the active flag, and the save step
    ''' reads both back.
    ''' </summary>
    Public Sub Set_Zuordnungnodes(ByVal data As DataTable, ByRef tree As DevComponents.AdvTree.AdvTree)
        tree.Nodes.Clear()
        For Each dr As DataRow In data.Rows
            Dim nd As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            nd.Tag = dr.Item(0)
            nd.Text = dr.Item(8)
            tree.Nodes.Add(nd)

            Dim snd As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
            snd.Text = dr.Item(3)
            snd.Tag = dr.Item(4)
            nd.Nodes.Add(snd)

            nd.ImageIndex = 0
            ' Icon precedence: 0 by default. 3 when the date is before the far-future default but
            ' still ahead. 2 when already past. 1 for any inactive row, because that check runs
            ' last and overrides the others.
            If dr.Item(3) < "31.12.2099" And dr.Item(3) > Now Then nd.ImageIndex = 3
            If dr.Item(3) < Now Then nd.ImageIndex = 2
            If dr.Item(4) = False Then nd.ImageIndex = 1
        Next
    End Sub
    ''' <summary>
    ''' Changes only the DataTable row with key ID. The tree still shows its old child values until
    ''' Set_Zuordnungnodes runs again.
    ''' </summary>
    Public Sub Update_Zuordnung(ByVal ID As Integer, ByVal Aktiv As Boolean, ByVal gueltig As Date)
        For Each dr As DataRow In Definition_Pruefplan.Rows
            If dr.Item(0) = ID Then
                dr.Item(4) = Aktiv
                dr.Item(3) = gueltig
            End If
        Next
    End Sub
    ''' <summary>
    ''' Walks the tree nodes and matches each to its table row by key. Keys above 100000 are treated
    ''' as unsaved and inserted; the split relies on stored keys staying at or below 100000. Other
    ''' rows are updated only when the child node differs from the stored values.
    ''' </summary>
    Public Function Save_Definition_Pruefplan(ByRef tree As DevComponents.AdvTree.AdvTree)

        clsDefinition_Pruefplan.sConnectionString = sConnectionString

        For Each nd As DevComponents.AdvTree.Node In tree.Nodes
            For Each dr As DataRow In Definition_Pruefplan.Rows
                If dr.Item(0) = nd.Tag Then
                    If dr.Item(0) > 100000 Then
                        clsDefinition_Pruefplan.iDefinitionNr = CInt(dr.Item(1))
                        clsDefinition_Pruefplan.iPruefplanNr = CInt(dr.Item(2))
                        clsDefinition_Pruefplan.daGueltig_Bis = CDate(dr.Item(3))
                        clsDefinition_Pruefplan.daErstellt_am = Now
                        clsDefinition_Pruefplan.daMutiert_am = Now
                        ' Inserts always save the row as active, whatever flag the child node
                        ' holds.
                        clsDefinition_Pruefplan.bAktiv = True
                        clsDefinition_Pruefplan.iMutierer = clsmitarbeiter.iMitarbeiternr.Value
                        conn.OpenConnection()
                        clsDefinition_Pruefplan.Insert()
                        conn.CloseConnection(True)
                    Else
                        clsDefinition_Pruefplan.iDefinition_PruefplanNr = CInt(dr.Item(0))
                        clsDefinition_Pruefplan.cpMainConnectionProvider = conn
                        clsDefinition_Pruefplan.SelectOne()

                        Dim ssnd As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
                        ssnd = nd.Nodes(0)
                        ' Compares the child node's flag and date text against the values just
                        ' selected from the database. Both checks use loose conversions, so a row
                        ' whose date renders the same text counts as unchanged and is not written.
                        If ssnd.Tag <> clsDefinition_Pruefplan.bAktiv.Value Or ssnd.Text <> clsDefinition_Pruefplan.daGueltig_Bis.Value Then
                            clsDefinition_Pruefplan.iDefinition_PruefplanNr = CInt(dr.Item(0))
                            clsDefinition_Pruefplan.cpMainConnectionProvider = conn
                            clsDefinition_Pruefplan.SelectOne()
                            clsDefinition_Pruefplan.iDefinitionNr = CInt(dr.Item(1))
                            clsDefinition_Pruefplan.iPruefplanNr = CInt(dr.Item(2))
                            clsDefinition_Pruefplan.daGueltig_Bis = CDate(dr.Item(3))
                            clsDefinition_Pruefplan.daErstellt_am = Now
                            clsDefinition_Pruefplan.daMutiert_am = Now
                            ' The active flag comes from the child node's Tag, while the date
                            ' comes from column 3 of the table row.
                            clsDefinition_Pruefplan.bAktiv = CBool(ssnd.Tag)
                            clsDefinition_Pruefplan.iMutierer = clsmitarbeiter.iMitarbeiternr.Value
                            conn.OpenConnection()
                            clsDefinition_Pruefplan.Update()
                            conn.CloseConnection(True)
                        End If

                    End If
                End If
            Next
        Next
    End Function
End Class
