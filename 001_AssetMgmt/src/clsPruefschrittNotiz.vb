''' <summary>
''' Extends the test-step note table class with the same record operations as clsPruefschritt: load
''' a note by number together with its last changer's display name, save, soft delete, hard delete
''' and insert, each stamped with the current employee and time. Add_New takes a key from
''' clsMyKey_Tabelle and uses it as the new note's number. Get_Eintraege lists one step's notes in a
''' grid through sp_get_pruefschrittNotiz, on its own SqlConnection.
''' </summary>
Public Class clsPruefschrittNotiz
    Inherits AssetMgmt.DB.clsPruefschrittnotiz

    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private stammdaten As New AssetMgmt.DB.clsStammdaten
    Private SpaltenTitel As New AssetMgmt.Utils.Tabellenspalte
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
    ''' Returns "Name Vorname, Tgnummer" for employee nr, the number in braces when no row is found
    ''' (7 gives "{7}"), or an empty string on any error.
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
    ''' Loads the note with number Nr.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iPruefschrittnotizNr = Nr
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)

        Try
            ' A null iMutierer makes .Value throw; the Try turns that into an empty changer text.
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Stamps the current employee and time before the note is written with Update.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = clsmitarbeiter.iMitarbeiternr
        daMutiert_am = Now
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False

    End Function
    ''' <summary>
    ''' Soft delete: an inactive note is left as it is; otherwise bAktiv is cleared and the stamped
    ''' change is saved.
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
    ''' Removes the note row through the base class instead of deactivating it.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            ' wenn Basenr = 0 dann wurde bereits ein get_Data aufgerufen...
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)
        Neuer_Datensatz = False

    End Function
    Public Function Add_New() As Integer
        Dim KeyTable As New DB.clsMyKey_Tabelle
        KeyTable.cpMainConnectionProvider = conn
        ' The key issued for "Pruefschrittnotiz" becomes the new note's number; CInt narrows the
        ' Long, so a key above Integer.MaxValue throws OverflowException before the insert.
        Dim dbkey As Long = KeyTable.get_dbkey("Pruefschrittnotiz")
        KeyTable.Dispose()

        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = clsmitarbeiter.iMitarbeiternr
        sNotiz = ""
        iPruefschrittnotizNr = CInt(dbkey)
        ' A new note starts with an empty text and step number 0 until the caller sets these and
        ' saves.
        iPruefschrittnr = 0
        cpMainConnectionProvider = conn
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

        Return iPruefschrittnotizNr.Value
    End Function
    ''' <summary>
    ''' Binds to the grid the notes that sp_get_pruefschrittNotiz returns for step Pruefschrittnr,
    ''' with the "Pruefschrittnotiz" caption set; errors go to a message box.
    ''' </summary>
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Pruefschrittnr As Integer)
        Try

            Dim ds As New DataSet
            ' This local SqlConnection hides the class-level conn and is built from the global
            ' connection string.
            Dim conn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", conn)

            Dim sql As New SqlClient.SqlCommand
            sql.CommandText = "sp_get_pruefschrittNotiz"
            sql.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Pruefschrittnr))
            sql.CommandType = CommandType.StoredProcedure
            sql.Connection = conn
            Try
                conn.ConnectionString = AssetMgmt.Globals.sConnectionString
                conn.Open()
                da.SelectCommand = sql
                da.Fill(ds, "Datatable1")

                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName

                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschrittnotiz", ds.Tables(0), True)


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
    End Function

End Class
