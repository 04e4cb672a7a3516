' Loads, creates, updates and deletes one test-step result record through its inherited database
' fields, and fills a grid with test steps for one employee. Each write first assigns the shared
' `conn` as connection provider, opens it around the single base-class call, then closes it.
' Writes stamp the modifier and modification time from the current employee. `Neuer_Datensatz` is
' set to true only by `Add_New` and is reset by every later save or delete. `Delete_Data` and
' `Delete` first load the record through `Get_Data` when given a nonzero number.
Imports C1.Win.C1TrueDBGrid


Public Class clsPruefschrittResultat
Inherits AssetMgmt.DB.clsPruefSchrittResultat
    Public daten As New DataTable
	Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Dim stammdaten As New AssetMgmt.db.clsStammdaten
    Dim SpaltenTitel As New Utils.Tabellenspalte
    Private status As New clsStatus
    ''' <summary>
    ''' Holds the display text produced by `Get_Mutierer` during `Get_Data`.
    ''' </summary>
    Private mMutierer As String
    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set(value As String)
            mMutierer = value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
        Try
            stammdaten = Nothing
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Builds "Name Vorname, Tgnummer" for an employee number; with no matching row, number 42
    ''' yields "{42}", and any exception yields an empty string.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim s As String
        Try
            Dim mitarbeiter As New DB.clsMitarbeiter
            Dim dt As New DataTable

            mitarbeiter.cpMainConnectionProvider = conn
            mitarbeiter.iMitarbeiternr = New SqlTypes.SqlInt32(nr)
            dt = mitarbeiter.SelectOne
            If dt.Rows.Count = 0 Then
                s = "{" & nr.ToString & "}"
            Else
                s = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
            End If
            mitarbeiter.Dispose()
            dt.Dispose()
            Return s
        Catch
            s = ""
        End Try
        Return s
    End Function
	
   ''' <summary>
   ''' Loads the record into the inherited fields and `daten`, then resolves the modifier's name; a
   ''' failed lookup leaves `MutiererText` empty.
   ''' </summary>
   Public Function Get_Data(Nr As Integer)
        cpMainConnectionProvider = conn

        iPruefSchrittResultatNr = New SqlTypes.SqlInt32(Nr)
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)
        Try
            MutiererText=Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Stamps the current employee and time before updating, so every save overwrites the previous
    ''' modifier.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        conn.OpenConnection()
        MyBase.Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Soft delete: clears `bAktiv` instead of removing the row; a record that is already inactive
    ''' is left unchanged and not re-stamped.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Not Basenr = 0 Then Get_Data(Basenr)
        If Not bAktiv.Value = True Then Exit Function
        cpMainConnectionProvider = conn
        bAktiv = New SqlTypes.SqlBoolean(False)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        conn.OpenConnection()
        MyBase.Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Removes the row physically, unlike `Delete_Data`.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Not Basenr = 0 Then Get_Data(Basenr)
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    Public Function Add_New(ByVal PruefschrittNr As Integer) As Integer
        ' The result number is set to the test-step number, so the returned key equals
        ' `PruefschrittNr`.
        iPruefSchrittResultatNr = New SqlTypes.SqlInt32(PruefschrittNr)
        iPruefschrittNr = New SqlTypes.SqlInt32(PruefschrittNr)
        bAktiv = New SqlTypes.SqlBoolean(True)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(clsmitarbeiter.iMitarbeiternr)
        sKurzbeschreibung = New SqlTypes.SqlString("")
        sBeschreibung = New SqlTypes.SqlString("")

        ' All finding counters start at zero so later updates work on defined values, not nulls.
        iAnzahl_Pruefungen = New SqlTypes.SqlInt32(0)
        iFindings_hoch = New SqlTypes.SqlInt32(0)
        iFindings_mittel = New SqlTypes.SqlInt32(0)
        iFindings_niedrig = New SqlTypes.SqlInt32(0)
        iFinding_kein = New SqlTypes.SqlInt32(0)

        cpMainConnectionProvider = conn
        ' An insert failure is only shown in a message box; the connection is still closed in
        ' `Finally`.
        Try
            conn.OpenConnection()
            MyBase.Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iPruefSchrittResultatNr.Value
    End Function
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Mitarbeiternr As Integer, ByRef tree As DevComponents.AdvTree.AdvTree) As Object
        Dim ds As DataSet
        Dim connection As SqlClient.SqlConnection
        Dim sqlcom As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter
        Try
            ds = New DataSet
            connection = New SqlClient.SqlConnection
            da = New SqlClient.SqlDataAdapter(String.Empty, connection)
            sqlcom = New SqlClient.SqlCommand
            sqlcom.CommandText = "sp_get_pruefschritt"
            sqlcom.Parameters.Add(New SqlClient.SqlParameter("@manr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), _
            "", DataRowVersion.Proposed, Mitarbeiternr))
            sqlcom.CommandType = CommandType.StoredProcedure
            sqlcom.Connection = connection
            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.SelectCommand = sqlcom
                da.Fill(ds, "Datatable1")
                ' Clearing the data source first makes the grid rebind even when the new table has
                ' the same name.
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName
                ' Applies the column titles stored under the key "Pruefschritt" to the freshly
                ' bound columns.
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschritt", ds.Tables(0), True)

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                connection.Close()
                da.Dispose()
                sqlcom.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
End Class
