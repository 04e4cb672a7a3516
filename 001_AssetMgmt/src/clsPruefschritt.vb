''' <summary>
''' Extends the test-step table class with the operations a form needs: load one step by number,
''' save it, soft or hard delete it, and insert new steps. Each write is stamped with the current
''' employee from clsmitarbeiter and the current time. The record methods use the shared conn
''' provider and open it only around each database call. The list and tree methods open their own
''' SqlConnection from the global connection string, run a stored procedure, bind the result to a
''' grid or tree, and show any failure in a message box. Status master data loaded in the
''' constructor sizes the per-status counts that Get_Eintraege adds to the tree.
''' </summary>
Public Class clsPruefschritt
    Inherits AssetMgmt.DB.clsPruefschritt

    ''' <summary>
    ''' Holds the table that SelectOne returned in the last Get_Data call; each load replaces it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Add_New sets this to True after a successful insert; Save_Data, Delete and a deactivating
    ''' Delete_Data reset it to False.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Public PruefschrittResultattext As New DataTable
    Private stammdaten As New AssetMgmt.DB.clsStammdaten
    Private SpaltenTitel As New AssetMgmt.Utils.Tabellenspalte
    ''' <summary>
    ''' Status master data loaded in the constructor; its row count sizes the status counters in
    ''' Get_Eintraege, and Dispose releases it.
    ''' </summary>
    Public Pruefschrittstatus As DataTable
    Private mMutierer As String
    ''' <summary>
    ''' Display text for the step's last changer, filled by Get_Data through Get_Mutierer; it is
    ''' empty when that lookup fails.
    ''' </summary>
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Both master-data tables are read once per instance here, so database changes made later
        ' are seen only by a new instance.
        Pruefschrittstatus = stammdaten.Get_Stammdaten("pruefschrittstatus", "")
        PruefschrittResultattext = stammdaten.Get_Stammdaten("PruefschrittResultatText", "PruefschrittTextnr")
    End Sub

    ''' <summary>
    ''' Disposes the base object first and then drops the master data; errors after the base
    ''' disposal are swallowed.
    ''' </summary>
    Public Sub Dispose()
        MyBase.Dispose()

        Try

            stammdaten = Nothing
            Pruefschrittstatus.Dispose()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Builds a display name for employee nr with a separate clsMitarbeiter query on the same conn.
    ''' It returns "Name Vorname, Tgnummer" when a row is found, the number in braces when none is
    ''' (nr 42 gives "{42}"), and an empty string if anything throws.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Try
            Dim mitarbeiter As New AssetMgmt.DB.clsMitarbeiter
            Dim daten2 As New DataTable
            mitarbeiter.cpMainConnectionProvider = conn
            mitarbeiter.iMitarbeiternr = nr
            daten2 = mitarbeiter.SelectOne

            If daten2.Rows.Count = 0 Then
                Get_Mutierer = "{" & nr.ToString & "}"
            Else
                Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
            End If

            mitarbeiter.Dispose()
            daten2.Dispose()
        Catch
            Get_Mutierer = ""
        End Try

    End Function


    ''' <summary>
    ''' Loads step Nr into the inherited fields and daten, and the Finally closes the connection
    ''' even if SelectOne throws. It then resolves MutiererText; a null iMutierer makes .Value
    ''' throw, and the second Try turns that into an empty text.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iPruefschrittNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        Try
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Stamps the current employee and time before Update, so each save overwrites the last-changed
    ''' fields; the connection is closed even if Update throws, and the exception still reaches the
    ''' caller.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = clsmitarbeiter.iMitarbeiternr
        daMutiert_am = Now
        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False

    End Function
    ''' <summary>
    ''' Soft delete: a step that is already inactive is left untouched; otherwise bAktiv is cleared
    ''' and the change is stamped and written with Update, so the row stays in the table.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            ' wenn Basenr = 0 dann wurde bereits ein get_Data aufgerufen...
            Get_Data(Basenr)
        End If

        If bAktiv.Value = False Then

        Else
            cpMainConnectionProvider = conn
            bAktiv = False
            daMutiert_am = Now
            iMutierer = clsmitarbeiter.iMitarbeiternr
            conn.OpenConnection()
            Update()
            conn.CloseConnection(True)
            Neuer_Datensatz = False
        End If
    End Function
    ''' <summary>
    ''' Hard delete through the base class: it removes the row itself instead of clearing bAktiv as
    ''' Delete_Data does.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            ' wenn Basenr = 0 dann wurde bereits ein get_Data aufgerufen...
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False

    End Function
    ''' <summary>
    ''' Marks a new step as active, stamps it as created and changed now by the current employee,
    ''' inserts it, and returns iPruefschrittNr as it stands after Insert.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim KeyTable As New DB.clsMyKey_Tabelle
        KeyTable.cpMainConnectionProvider = conn
        Dim dbkey As Long = KeyTable.get_dbkey("Pruefschritt")
        KeyTable.Dispose()

        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = clsmitarbeiter.iMitarbeiternr
        cpMainConnectionProvider = conn
        ' An insert error shows a message box and returns 0; Neuer_Datensatz is not set.
        Try
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        Return iPruefschrittNr.Value
    End Function
    ''' <summary>
    ''' Fills the grid with the steps that sp_get_pruefschritt returns for Mitarbeiternr. It then
    ''' appends to each tree node the count of those steps whose status the node's Tag names. Errors
    ''' are shown in a message box, not raised.
    ''' </summary>
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Mitarbeiternr As Integer, ByRef tree As DevComponents.AdvTree.AdvTree)
        Try
            Dim ds As New DataSet
            ' This local conn hides the class-level conn, so the query runs on its own
            ' SqlConnection built from the global connection string.
            Dim conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", conn)

            Dim sql As New SqlClient.SqlCommand
            sql.CommandText = "sp_get_pruefschritt"
            sql.Parameters.Add(New SqlClient.SqlParameter("@manr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Mitarbeiternr))
            sql.CommandType = CommandType.StoredProcedure
            sql.Connection = conn
            Try
                conn.ConnectionString = AssetMgmt.Globals.sConnectionString
                conn.Open()
                da.SelectCommand = sql
                da.Fill(ds, "Datatable1")
                Dim status As New clsStatus

                ' Resetting DataSource to Nothing first forces a full rebind to the new table.
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName

                ' Applies the column captions stored under the key "Pruefschritt" to this table's
                ' grid columns.
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschritt", ds.Tables(0), True)

                'calc. die anzahl einträge je status
                Dim lst_status(Pruefschrittstatus.Rows.Count) As Integer
                ' The array's upper bound is Rows.Count, so three status rows give indices 0 to 3;
                ' a status number outside that range throws and ends up in the message box. The
                ' loop zeroes 1 to Count, and index 0 already starts at 0.
                For i As Integer = 1 To Pruefschrittstatus.Rows.Count
                    lst_status(i) = 0
                Next

                For Each dr As DataRow In ds.Tables(0).Rows
                    ' Each row adds one to the counter of its Pruefschrittstatusnr; with three
                    ' status rows, rows having statuses 1, 1 and 3 leave the counts 0, 2, 0, 1.
                    lst_status(dr.Item("Pruefschrittstatusnr")) += 1
                Next

                'update die tree-anzahl
                For Each nd As DevComponents.AdvTree.Node In tree.Nodes
                    ' The count suffix is added to the existing text, so a second call on the same
                    ' nodes adds a second suffix; each Tag must be a usable index into lst_status.
                    nd.Text &= " (" & lst_status(nd.Tag).ToString & ")"
                Next


            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                conn.Close()
                da.Dispose()
                sql.Dispose()

            End Try
        Catch ex As Exception
            ' Catches failures outside the inner Try, such as building the adapter or the command.
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Binds the default values that sp_get_vorgabedaten returns for key to the grid, with the
    ''' caption set "_Pruefschritt_Vorgaben". It has no outer Try, so only errors from setting the
    ''' connection string onward go to the message box.
    ''' </summary>
    Public Function Get_Vorgaben(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal key As Integer)

        Dim ds As New DataSet
        Dim conn As New SqlClient.SqlConnection
        Dim da As New SqlClient.SqlDataAdapter("", conn)

        Dim sql As New SqlClient.SqlCommand
        sql.CommandText = "sp_get_vorgabedaten"
        sql.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, key))
        sql.CommandType = CommandType.StoredProcedure
        sql.Connection = conn
        Try
            conn.ConnectionString = AssetMgmt.Globals.sConnectionString
            conn.Open()
            da.SelectCommand = sql
            da.Fill(ds, "Datatable1")
            Dim status As New clsStatus

            c1daten.DataSource = Nothing
            c1daten.DataSource = ds.Tables(0)
            c1daten.DataMember = ds.Tables(0).TableName

            SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "_Pruefschritt_Vorgaben", ds.Tables(0), True)


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
            da.Dispose()
            sql.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the tree as three top-level nodes whose texts come from the output parameters of
    ''' sp_get_massnahme_tree for the current employee.
    ''' </summary>
    Public Sub Get_Massnahmen(ByRef tree As DevComponents.AdvTree.AdvTree)

        Dim ds As New DataSet
        Dim conn As New SqlClient.SqlConnection
        Dim da As New SqlClient.SqlDataAdapter("", conn)

        Dim sql As New SqlClient.SqlCommand
        sql.CommandText = "sp_get_massnahme_tree"
        sql.Parameters.Add(New SqlClient.SqlParameter("@ma", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))
        ' The three output parameters carry the node captions, each declared as VarChar of 255.
        sql.Parameters.Add(New SqlClient.SqlParameter("@node1", SqlDbType.VarChar, 255, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, ""))
        sql.Parameters.Add(New SqlClient.SqlParameter("@node2", SqlDbType.VarChar, 255, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, ""))
        sql.Parameters.Add(New SqlClient.SqlParameter("@node3", SqlDbType.VarChar, 255, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, ""))
        sql.CommandType = CommandType.StoredProcedure
        sql.Connection = conn
        Try
            conn.ConnectionString = AssetMgmt.Globals.sConnectionString
            conn.Open()

            sql.ExecuteNonQuery()

            Try
                ' Any error while clearing the old nodes is ignored, so the new nodes are still
                ' added.
                tree.Nodes.Clear()
            Catch

            End Try

            ' Parameters(i + 1) skips @ma at index 0, so node 0 takes @node1 and node 2 takes
            ' @node3. ImageIndex and Tag both equal i, and Get_Eintraege reads Tag as the status
            ' index for its count suffix.
            For i As Integer = 0 To 2
                Dim nd As New DevComponents.AdvTree.Node
                nd.ImageIndex = i
                nd.Tag = i
                nd.Text = sql.Parameters(i + 1).Value
                tree.Nodes.Add(nd)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
            da.Dispose()
            sql.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Binds to the grid the steps that sp_get_pruefschritt_massnahmen returns for the current
    ''' employee and node type typ, with the same caption set as Get_Eintraege.
    ''' </summary>
    Public Sub Get_Massnahmen_Data(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal typ As Integer)
        Try

            Dim ds As New DataSet
            Dim conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", conn)

            Dim sql As New SqlClient.SqlCommand
            sql.CommandText = "sp_get_pruefschritt_massnahmen"
            sql.Parameters.Add(New SqlClient.SqlParameter("@manr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))
            sql.Parameters.Add(New SqlClient.SqlParameter("@typ", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, typ))
            sql.CommandType = CommandType.StoredProcedure
            sql.Connection = conn
            Try
                conn.ConnectionString = AssetMgmt.Globals.sConnectionString
                conn.Open()
                da.SelectCommand = sql
                da.Fill(ds, "Datatable1")
                Dim status As New clsStatus

                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName

                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschritt", ds.Tables(0), True)

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                conn.Close()
                da.Dispose()
                sql.Dispose()

            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub Insert_Message(ByVal Typ As Integer, ByVal pruefschrittnr As Integer, ByVal Empfaenger As Integer, ByVal Urspruenglicher_MA As Integer, Optional ByVal Notiz As String = "")
        Try


            Dim ds As New DataSet
            Dim conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", conn)

            Dim sql As New SqlClient.SqlCommand
            sql.CommandText = "sp_insert_message"
            sql.Parameters.Add(New SqlClient.SqlParameter("@type", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Typ))
            sql.Parameters.Add(New SqlClient.SqlParameter("@pruefschrittnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, pruefschrittnr))
            sql.Parameters.Add(New SqlClient.SqlParameter("@empfaenger", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Empfaenger))
            sql.Parameters.Add(New SqlClient.SqlParameter("@absender", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Urspruenglicher_MA))
            ' The note is declared as VarChar of 1024.
            sql.Parameters.Add(New SqlClient.SqlParameter("@Notiz", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Notiz))
            sql.CommandType = CommandType.StoredProcedure
            sql.Connection = conn
            Try
                conn.ConnectionString = AssetMgmt.Globals.sConnectionString
                conn.Open()

                sql.ExecuteNonQuery()

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                conn.Close()
                da.Dispose()
                sql.Dispose()

            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as the first column of a VerantwortungIsi master-data row equals
    ''' Mitarbeiternr. It returns False when no row matches or the table is empty. The master data
    ''' is read again on each call.
    ''' </summary>
    Public Function Is_IsiMitarbeiter(ByVal Mitarbeiternr As Integer) As Boolean

        ' prüfen ob aktueller MA zu ISI gehört...
        Dim VIsi As New DataTable
        VIsi = stammdaten.Get_Stammdaten("VerantwortungIsi", "Bezeichnung")

        For Each dr As DataRow In VIsi.Rows
            If dr.Item(0) = Mitarbeiternr Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
