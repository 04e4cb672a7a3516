' Loads, creates, copies, deactivates and deletes one Massnahmeplan record through the inherited
' DB.clsMassnahmeplan fields, and manages that record's links to definitions. Record methods point
' cpMainConnectionProvider at conn and open conn around each base SelectOne, Insert, Update or
' Delete, closing it afterwards. The grid and list loaders instead open their own SqlConnection
' from sConnectionString and call stored procedures. The links live in the private
' Definition_Massnahmeplan table: a Get_Definition_Massnahmeplan overload fills it,
' Add_new_Zuordnung and Update_Zuordnung change it only in memory, and
' Save_Definition_massnahmeplan writes it back by walking the tree nodes.
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.AdvTree

Public Class clsMassnahmeplan
    Inherits DB.clsMassnahmeplan
    ''' <summary>
    ''' Receives the table returned by SelectOne in Get_Data and is replaced on each load.
    ''' </summary>
    Public daten As New System.Data.DataTable
    ''' <summary>
    ''' Set to True after Create_Copy or Add_New inserts a record, and to False after Save_Data,
    ''' Delete_Data or Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    ''' <summary>
    ''' Zeitpunkt, Periodizitaet, Prioritaet, VerantwortungISI, Verantwortung and Terminierung are
    ''' filled once by the constructor and are public so callers can bind them.
    ''' </summary>
    Public Zeitpunkt As New DataTable

    Public Periodizitaet As New DataTable
    Public Prioritaet As New DataTable
    Public VerantwortungISI As New DataTable
    Public Verantwortung As New DataTable
    Private stammdaten As New db.clsStammdaten
    Private SpaltenTitel As New Utils.Tabellenspalte
    ''' <summary>
    ''' Working copy of the definition links, read by position: 0 link ID, 1 DefinitionNr, 2
    ''' MassnahmeplanNr, 3 valid-until date, 4 active flag, 5 and 6 timestamps, 7 Mutierer number, 8
    ''' display text.
    ''' </summary>
    Private Definition_Massnahmeplan As New DataTable
    Private clsDefinition_Massnahmeplan As New DB.clsDefinition_Massnahmeplan
    Public Terminierung As New DataTable
    ''' <summary>
    ''' Display text for the last Mutierer, set by Get_Data through Get_Mutierer.
    ''' </summary>
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property
    ''' <summary>
    ''' Fills each lookup table from stammdaten, passing a table name and a column name.
    ''' </summary>
    Public Sub New()
        Zeitpunkt = stammdaten.Get_Stammdaten("Zeitpunkt", "Beschreibung")

        Periodizitaet = stammdaten.Get_Stammdaten("Periodizitaet", "Bezeichnung")
        Prioritaet = stammdaten.Get_Stammdaten("Prioritaet", "Bezeichnung")
        VerantwortungISI = stammdaten.Get_Stammdaten("VerantwortungIsi", "Bezeichnung")

        Verantwortung = stammdaten.Get_Stammdaten("Verantwortung", "Bezeichnung")
        Terminierung = stammdaten.Get_Stammdaten("Terminierung", "Bezeichnung")
    End Sub
    ''' <summary>
    ''' Disposes the base object before the lookup tables.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
        ' Any failure while disposing the tables is swallowed, so Dispose never throws from this
        ' block.
        Try
            Zeitpunkt.Dispose()
            Periodizitaet.Dispose()
            Prioritaet.Dispose()

            VerantwortungISI.Dispose()
            Verantwortung.Dispose()
            stammdaten = Nothing
            Definition_Massnahmeplan.Dispose()
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Opens a separate DB.clsMitarbeiter on conn and looks up the given number, returning "Name
    ''' Vorname, Tgnummer" when a row is found.
    ''' </summary>
    Function Get_Mutierer(ByVal nr As Integer) As String
        Try
            Dim Mitarbeiter As New DB.clsMitarbeiter
            Dim Daten As New DataTable
            Mitarbeiter.cpMainConnectionProvider = conn
            Mitarbeiter.iMitarbeiternr = New SqlTypes.SqlInt32(nr)
            Daten = Mitarbeiter.SelectOne
            If Daten.Rows.Count = 0 Then
                ' For an unknown number such as 42, the result is "{42}", which keeps the raw
                ' number visible.
                Get_Mutierer = "{" & nr.ToString & "}"
            Else
                Get_Mutierer = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString
            End If

            Mitarbeiter.Dispose()
            Daten.Dispose()
        Catch
            ' Any lookup error yields an empty string instead of an exception.
            Get_Mutierer = ""
        End Try

    End Function

    ''' <summary>
    ''' Sets the key, reads the record into the inherited fields and into daten, and then resolves
    ''' the Mutierer text.
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iMassnahmeplanNr = New SqlTypes.SqlInt32(Nr)
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)
        Try
            ' iMutierer.Value throws when the field is null, and the Catch then leaves
            ' MutiererText empty.
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try

    End Function
    ''' <summary>
    ''' Stamps the current Mutierer and time on the loaded fields and updates the existing row, so
    ''' Get_Data or an insert must come first.
    ''' </summary>
    Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' When Basenr is given, its record is loaded first. Only the key and the timestamps are then
    ''' replaced, so the insert duplicates every other loaded field under a new number.
    ''' </summary>
    Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        Dim keyclass As New DB.clsMyKey_Tabelle
        Dim key As Long
        keyclass.cpMainConnectionProvider = conn
        ' The new MassnahmeplanNr comes from DB.clsMyKey_Tabelle for the "Massnahmeplan" table,
        ' and the method returns it.
        key = keyclass.get_dbkey("Massnahmeplan")
        keyclass.Dispose()
        cpMainConnectionProvider = conn
        iMassnahmeplanNr = New SqlTypes.SqlInt32(key)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)
        Neuer_Datensatz = True
        Return key
    End Function
    ''' <summary>
    ''' Soft delete: sets bAktiv to False and updates the row instead of removing it.
    ''' </summary>
    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        ' A record that is already inactive is left untouched, with no database write and no
        ' change to Neuer_Datensatz.
        If bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = conn
        bAktiv = New SqlTypes.SqlBoolean(False)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Hard delete through the base class for the currently set key, optionally loading Basenr
    ''' first.
    ''' </summary>
    Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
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
    ''' Inserts a blank record under a fresh key with zero lookup numbers, empty texts, active state
    ''' and a valid-until date of 31.12.2099, and returns the new number.
    ''' </summary>
    Function Add_New() As Integer
        Dim keyclass As New DB.clsMyKey_Tabelle
        Dim key As Long
        keyclass.cpMainConnectionProvider = conn
        key = keyclass.get_dbkey("massnahmeplan")
        keyclass.Dispose()
        iMassnahmeplanNr = New SqlTypes.SqlInt32(key)
        daGueltig_Bis = New SqlTypes.SqlDateTime("31.12.2099")
        iPrioritaetNr = New SqlTypes.SqlInt32(0)
        iPeriodizitaetNr = New SqlTypes.SqlInt32(0)
        iZeitpunktNr = New SqlTypes.SqlInt32(0)
        sBeschreibung = New SqlTypes.SqlString("")
        sPruefgegenstand = New SqlTypes.SqlString("")
        sHilfsmittel = New SqlTypes.SqlString("")
        sMassnahmen = New SqlTypes.SqlString("")
        iVerantwortungISINr = New SqlTypes.SqlInt32(0)
        sBeschreibung = New SqlTypes.SqlString("")
        bAktiv = New SqlTypes.SqlBoolean(True)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        ' The first date is set one day ahead, for example a call at 10.03 14:00 gives 11.03
        ' 14:00.
        daErstmals_am = New SqlTypes.SqlDateTime(DateAdd(DateInterval.Day, 1, Now))
        iTerminierungID = New SqlTypes.SqlInt32(0)
        cpMainConnectionProvider = conn
        ' An insert error is only shown in a message box; Neuer_Datensatz is still set to True and
        ' the key is still returned.
        Try
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iMassnahmeplanNr.Value
    End Function
    ''' <summary>
    ''' Runs sp_get_massnahmenplan for Key, binds the first result table to the grid and applies the
    ''' column titles stored under "massnahmeplan".
    ''' </summary>
    Function Get_massnahmeplan(ByRef c1daten As C1TrueDBGrid, ByVal Key As Integer)

        Try
            Dim DS As New DataSet
            Dim DB As New SqlConnection
            Dim DA As New SqlDataAdapter("", DB)
            Dim DC As New SqlCommand
            DC.CommandText = "sp_get_massnahmenplan"
            ' Key is passed as the only input parameter, @key.
            DC.Parameters.Add(New SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))

            DC.CommandType = CommandType.StoredProcedure
            DC.Connection = DB

            Try
                DB.ConnectionString = sConnectionString
                DB.Open()

                DA.SelectCommand = DC
                DA.Fill(DS, "Datatable1")

                ' The binding is cleared before the new table is assigned, so the grid is fully
                ' rebound rather than updated in place.
                c1daten.DataSource = Nothing
                c1daten.DataSource = DS.Tables(0)
                c1daten.DataMember = DS.Tables(0).TableName

                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "massnahmeplan", DS.Tables(0), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
                DA.Dispose()
                DC.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Function Get_Eintraege(ByRef c1daten As C1TrueDBGrid, ByVal Key As Integer, Optional ByVal Searchstring As String = "") As Object
        Try
            Dim DS As New DataSet
            Dim DB As New SqlConnection
            Dim DA As New SqlDataAdapter("", DB)
            Dim DC As New SqlCommand
            DC.CommandText = "sp_get_massnahmeplan"
            DC.Parameters.Add(New SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            DC.Parameters.Add(New SqlParameter("@Searchstring", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Searchstring))
            DC.CommandType = CommandType.StoredProcedure
            DC.Connection = DB

            Try
                DB.ConnectionString = sConnectionString
                DB.Open()

                DA.SelectCommand = DC
                DA.Fill(DS, "Datatable1")

                c1daten.DataSource = Nothing
                c1daten.DataSource = DS.Tables(0)
                c1daten.DataMember = DS.Tables(0).TableName
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "massnahmeplan", DS.Tables(0), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
                DA.Dispose()
                DC.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Reloads the links of one plan into Definition_Massnahmeplan and adds each row's Bezeichnung
    ''' to the list as a checked item.
    ''' </summary>
    Function Get_Definition_Massnahmeplan(ByVal Key As Integer, ByRef cb As CheckedListBox)

        ' Only the rows are cleared, so the columns from the first fill are kept, and the Add and
        ' Save methods then see just this plan's links.
        Definition_Massnahmeplan.Rows.Clear()
        Try


            Dim DB As New SqlConnection
            Dim DA As New SqlDataAdapter("", DB)
            Dim DC As New SqlCommand
            DC.CommandText = "sp_get_definition_Massnahmeplan"
            DC.Parameters.Add(New SqlParameter("@massnahmeplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))

            DC.CommandType = CommandType.StoredProcedure
            DC.Connection = DB

            Try
                DB.ConnectionString = sConnectionString
                DB.Open()

                DA.SelectCommand = DC
                DA.Fill(Definition_Massnahmeplan)
                For Each row As DataRow In Definition_Massnahmeplan.Rows
                    cb.Items.Add(row("Bezeichnung"), True)
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
                DA.Dispose()
                DC.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' List variant: blocks a second link to the same DefinitionNr, otherwise appends an in-memory
    ''' row with the 31.12.2099 end date and adds a checked item "text | date".
    ''' </summary>
    Function Add_new_Zuordnung(ByVal massnahmeplannr As Integer, ByVal DefinitionNr As Integer, ByVal nodetext As String, ByRef chkcb As CheckedListBox)
        For Each row As DataRow In Definition_Massnahmeplan.Rows
            ' Any existing row with this DefinitionNr counts as a duplicate, whether it is active
            ' or expired.
            If row(1) = DefinitionNr Then
                MsgBox("Die Beziehung zu '" & nodetext & "' ist bereits vorhanden", vbExclamation)
                Exit Function
            End If
        Next

        Dim dr As DataRow = Definition_Massnahmeplan.NewRow()
        dr(1) = DefinitionNr
        dr(2) = massnahmeplannr
        dr(3) = "31.12.2099"
        dr(4) = True
        dr(5) = Now
        dr(6) = Now
        dr(7) = clsmitarbeiter.iMitarbeiternr.Value
        dr(8) = nodetext
        Definition_Massnahmeplan.Rows.Add(dr)
        chkcb.Items.Add(nodetext & " | " & dr(3).ToString, True)
    End Function
    ''' <summary>
    ''' Tree variant of the reload: it fills the same shared table and then rebuilds the tree from
    ''' it.
    ''' </summary>
    Function Get_Definition_Massnahmeplan(ByVal Key As Integer, ByRef tree As AdvTree)

        Definition_Massnahmeplan.Rows.Clear()
        Try


            Dim DB As New SqlConnection
            Dim DA As New SqlDataAdapter("", DB)
            Dim DC As New SqlCommand
            DC.CommandText = "sp_get_definition_massnahmeplan"
            DC.Parameters.Add(New SqlParameter("@massnahmeplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))

            DC.CommandType = CommandType.StoredProcedure
            DC.Connection = DB

            Try
                DB.ConnectionString = sConnectionString
                DB.Open()

                DA.SelectCommand = DC
                DA.Fill(Definition_Massnahmeplan)
                Set_Zuordnungnodes(Definition_Massnahmeplan, tree)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DB.Close()
                DA.Dispose()
                DC.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Tree variant of adding a link: the row stays in memory until Save_Definition_massnahmeplan
    ''' inserts it.
    ''' </summary>
    Function Add_new_Zuordnung(ByVal Massnahmeplannr As Integer, ByVal DefinitionNr As Integer, ByVal nodetext As String, ByRef tree As AdvTree)
        For Each row As DataRow In Definition_Massnahmeplan.Rows
            ' A row blocks the new link only when it is active or already expired. For example, an
            ' inactive link valid until next year does not block a new one.
            If row(1) = DefinitionNr And (row(4) = True Or row(3) < Now) Then
                MsgBox("Die Beziehung zu '" & nodetext & "' ist bereits vorhanden", vbExclamation)
                Exit Function
            End If
        Next

        Dim dr As DataRow = Definition_Massnahmeplan.NewRow()
        ' The temporary ID is the current time formatted as ddhhmmss. Because hh runs from 01 to
        ' 12, the smallest value is 01010000 = 1010000, which always lands above the 100000
        ' threshold that the save step checks.
        dr(0) = Format(Now, "ddhhmmss")
        dr(1) = DefinitionNr
        dr(2) = Massnahmeplannr
        dr(3) = "31.12.2099"
        dr(4) = True
        dr(5) = Now
        dr(6) = Now
        dr(7) = clsmitarbeiter.iMitarbeiternr.Value
        dr(8) = nodetext
        Definition_Massnahmeplan.Rows.Add(dr)
        Set_Zuordnungnodes(Definition_Massnahmeplan, tree)

    End Function
    ''' <summary>
    ''' Builds one top-level node per link, tagged with its ID and labelled with column 8, plus one
    ''' child node that holds the date as text and the active flag as Tag; the save step reads the
    ''' link state back from that child.
    ''' </summary>
    Sub Set_Zuordnungnodes(ByVal data As DataTable, ByRef tree As AdvTree)
        tree.Nodes.Clear()
        For Each row As DataRow In data.Rows
            Dim newnode As New Node
            newnode.Tag = row(0)
            newnode.Text = row(8)

            tree.Nodes.Add(newnode)
            Dim newnode1 As New Node
            newnode1.Text = row(3)
            newnode1.Tag = row(4)
            newnode.Nodes.Add(newnode1)
            newnode.ImageIndex = 0
            ' The icon is chosen in order, so later rules win: 0 by default, 3 for a future end
            ' date before 31.12.2099, 2 once the date has passed, and 1 whenever the link is
            ' inactive. An inactive, expired link therefore shows 1.
            If row(3) < "31.12.2099" And row(3) > Now Then
                newnode.ImageIndex = 3
            End If
            If row(3) < Now Then
                newnode.ImageIndex = 2
            End If
            If row(4) = False Then
                newnode.ImageIndex = 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Changes the active flag and the end date of the matching in-memory row only; nothing is
    ''' written until the save step runs.
    ''' </summary>
    Public Sub Update_Zuordnung(ByVal ID As Integer, ByVal Aktiv As Boolean, ByVal gueltig As DateTime)
        For Each row As DataRow In Definition_Massnahmeplan.Rows
            If row(0) = ID Then
                row(4) = Aktiv
                row(3) = gueltig
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each top-level tree node, finds the row with the same ID, inserts it if it is new, and
    ''' otherwise updates the database only when the child node differs from the stored row.
    ''' </summary>
    Function Save_Definition_massnahmeplan(ByRef tree As AdvTree)
        clsDefinition_Massnahmeplan.sConnectionString = sConnectionString
        For Each nodeobj As Node In tree.Nodes
            For Each row As DataRow In Definition_Massnahmeplan.Rows
                If row(0) = nodeobj.Tag Then

                    ' IDs above 100000 are treated as rows created by Add_new_Zuordnung, which are
                    ' inserted as active with fresh timestamps.
                    If row(0) > 100000 Then
                        clsDefinition_Massnahmeplan.iDefinitionNr = New SqlTypes.SqlInt32(row(1))
                        clsDefinition_Massnahmeplan.iMassnahmeplanNr = New SqlTypes.SqlInt32(row(2))
                        clsDefinition_Massnahmeplan.daGueltig_Bis = New SqlTypes.SqlDateTime(row(3))

                        clsDefinition_Massnahmeplan.daErstellt_am = New SqlTypes.SqlDateTime(Now)
                        clsDefinition_Massnahmeplan.daMutiert_am = New SqlTypes.SqlDateTime(Now)
                        clsDefinition_Massnahmeplan.bAktiv = New SqlTypes.SqlBoolean(True)
                        clsDefinition_Massnahmeplan.iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr.Value)
                        conn.OpenConnection()
                        clsDefinition_Massnahmeplan.Insert()
                        conn.CloseConnection(True)
                    Else

                        clsDefinition_Massnahmeplan.iDefinition_MassnahmeplanNr = New SqlTypes.SqlInt32(row(0))
                        clsDefinition_Massnahmeplan.cpMainConnectionProvider = conn
                        ' Loads the stored link so its active flag and end date can be compared
                        ' with the child node.
                        clsDefinition_Massnahmeplan.SelectOne()
                        Dim subnode As New Node

                        subnode = nodeobj.Nodes(0)
                        ' A difference in either the child Tag against bAktiv or the child text,
                        ' read as a date, against daGueltig_Bis triggers an update; otherwise the
                        ' row is skipped.
                        If subnode.Tag <> clsDefinition_Massnahmeplan.bAktiv.Value Or CDate(subnode.Text) <> clsDefinition_Massnahmeplan.daGueltig_Bis.Value Then
                            clsDefinition_Massnahmeplan.iDefinition_MassnahmeplanNr = New SqlTypes.SqlInt32(row(0))
                            clsDefinition_Massnahmeplan.cpMainConnectionProvider = conn
                            clsDefinition_Massnahmeplan.SelectOne()
                            clsDefinition_Massnahmeplan.iDefinitionNr = New SqlTypes.SqlInt32(row(1))
                            clsDefinition_Massnahmeplan.iMassnahmeplanNr = New SqlTypes.SqlInt32(row(2))
                            clsDefinition_Massnahmeplan.daGueltig_Bis = New SqlTypes.SqlDateTime(row(3))

                            clsDefinition_Massnahmeplan.daErstellt_am = New SqlTypes.SqlDateTime(Now)
                            clsDefinition_Massnahmeplan.daMutiert_am = New SqlTypes.SqlDateTime(Now)
                            ' The active flag for the update comes from the child node Tag, while
                            ' the end date comes from column 3 of the row.
                            clsDefinition_Massnahmeplan.bAktiv = New SqlTypes.SqlBoolean(CBool(subnode.Tag))
                            clsDefinition_Massnahmeplan.iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr.Value)
                            conn.OpenConnection()

                            clsDefinition_Massnahmeplan.Update()
                            conn.CloseConnection(True)
                        End If
                    End If
                End If
            Next
        Next
    End Function

End Class
