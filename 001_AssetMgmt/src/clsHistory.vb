''' <summary>
''' Manages single PruefSchrittHistory records through the inherited data-access base. Get_Data
''' loads a row by number, and Add_New draws a key from the key table and inserts a default row.
''' Save_Data, Delete_Data and Delete write the current state back, each stamping modifier and time
''' and opening and closing conn around one base call. Insert_History chains Add_New, field
''' assignment and Save_Data, so each history entry is inserted first and then updated with its
''' text. Get_Eintraege reads all entries for one step through a stored procedure and binds them to
''' a grid.
''' </summary>
Public Class clsHistory
    Inherits DB.clsPruefSchrittHistory

    Public daten As DataTable = New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable
    Private stammdaten As db.clsStammdaten = New db.clsStammdaten
    Private SpaltenTitel As New Utils.Tabellenspalte
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Value As String)
            mMutierer = Value
        End Set
    End Property
    ''' <summary>
    ''' holt den Namen des Mutierers
    ''' </summary>
    ''' <returns>Name des Mutieres</returns>
    Function Get_Mutierer(ByVal nr As Integer) As String
        Dim DA As DB.clsMitarbeiter
        Dim mit As DataTable

        Try

            DA = New DB.clsMitarbeiter
            mit = New DataTable

            DA.cpMainConnectionProvider = conn
            DA.iMitarbeiternr = nr

            mit = DA.SelectOne
            ' The name parts are read from DA's properties after SelectOne. An unknown number
            ' gives a braced number such as "{42}", and any exception gives an empty string.
            If mit.Rows.Count = 0 Then
                Get_Mutierer = "{" & nr.ToString & "}"
            Else
                Get_Mutierer = DA.sName.ToString & " " & DA.sVorname.ToString & ", " & DA.sTgnummer.ToString
            End If

            DA.Dispose()
            mit.Dispose()
        Catch
            Get_Mutierer = ""
        End Try
    End Function

    ''' <summary>
    ''' holt den angegebenen Datensatz
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn

        ' The key property is set before SelectOne, which selects by it. MutiererText is resolved
        ' separately afterwards, so a failed lookup only blanks it and leaves the loaded data in
        ' place.
        iPruefSchrittHistoryNr = Nr
        conn.OpenConnection()

        daten = SelectOne()

        conn.CloseConnection(True)

        Try
            MutiererText = Get_Mutierer(iMutierer)
        Catch ex As Exception
            MutiererText = ""
        End Try

    End Function

    ''' <summary>
    ''' speichert den akutellen Datensatz in die DB
    ''' </summary>
    Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' Modifier and timestamp are always overwritten here, so any values a caller set
        ' beforehand are replaced.
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = Now

        conn.OpenConnection()

        Update()

        conn.CloseConnection(True)

        Neuer_Datensatz = False

    End Function

    ''' <summary>
    ''' Soft delete: with Basenr 0 it acts on the record already loaded, otherwise it loads Basenr
    ''' first. An already inactive record returns without writing; otherwise bAktiv is cleared and
    ''' stored with Update, so the row stays in the table.
    ''' </summary>
    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)

        If Not bAktiv.Value Then Exit Function

        cpMainConnectionProvider = conn

        bAktiv = False
        daMutiert_am = Now
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)

        conn.OpenConnection()

        Update()

        conn.CloseConnection(True)

        Neuer_Datensatz = False

    End Function

    ''' <summary>
    ''' löscht den aktuellen Datensatz aus der DB
    ''' </summary>
    Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        ' Unlike Delete_Data, this removes the row through the base class Delete. Basenr 0 again
        ' acts on the loaded record.
        If Basenr <> 0 Then Get_Data(Basenr)

        cpMainConnectionProvider = conn

        conn.OpenConnection()

        MyBase.Delete()

        conn.CloseConnection(True)

        Neuer_Datensatz = False

    End Function



    '''' <summary>
    '''' fügt einen neuen datensatz ein in DB
    '''' </summary>
    Function Add_New() As Integer


        Dim MyKey As New DB.clsMyKey_Tabelle

        MyKey.cpMainConnectionProvider = conn

        ' The key is drawn from the key table under "PruefschrittHistory" before the row exists,
        ' and it is assigned to iPruefSchrittHistoryNr below so that Insert writes it.
        Dim intNeuerKey As Long = MyKey.get_dbkey("PruefschrittHistory")

        MyKey.Dispose()

        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)
        sBeschreibung = ""
        daEintragdatum = Now
        iPruefSchrittHistoryNr = intNeuerKey


        cpMainConnectionProvider = conn

        ' An insert failure only shows a message. Neuer_Datensatz is still set and the drawn key
        ' is still returned.
        Try
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        Return iPruefSchrittHistoryNr

    End Function

    Public Function Insert_History(pruefschrittnr As Integer, type As Integer, String1 As String, String2 As String)

        ' Add_New inserts the row with an empty sBeschreibung. The step number and text are set
        ' afterwards and stored by Save_Data's Update, which also restamps the modifier.
        Add_New()
        iPruefschrittNr = pruefschrittnr
        ' Types 1 and 2 pass the strings to Get_Mitarbeitername, which takes an Integer, so they
        ' must hold employee numbers. For example, type 1 with "7" and "9" gives "Assessment
        ' zugeteilt von <name of 7> zu <name of 9>". Any other type keeps the empty description.
        Select Case type
            Case 0
                sBeschreibung = String1
            Case 1
                Dim mit As New clsMitarbeiterDaten
                String1 = mit.Get_Mitarbeitername(String1)
                String2 = mit.Get_Mitarbeitername(String2)
                mit.dispose()
                sBeschreibung = "Assessment zugeteilt von " & String1 & " zu " & String2
            Case 2
                Dim mit As New clsMitarbeiterDaten
                String1 = mit.Get_Mitarbeitername(String1)
                sBeschreibung = "Assessment abgeschlossen von " & String1
        End Select

        Save_Data()
    End Function

#Region "Datentabellen"

    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Pruefschrittnr As Integer)


        Try
            Dim objDataset1 As New DataSet
            Dim sqlconn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", sqlconn)
            Dim cmd As New SqlClient.SqlCommand

            cmd.CommandText = "sp_get_pruefschritthistory"
            cmd.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Pruefschrittnr))

            cmd.CommandType = CommandType.StoredProcedure
            cmd.Connection = sqlconn
            Try
                sqlconn.ConnectionString = sConnectionString
                sqlconn.Open()
                da.SelectCommand = cmd
                da.Fill(objDataset1, "Datatable1")

                ' The grid is detached, then given the first filled table and its name as
                ' DataMember. SpaltenTitel then sets the column titles for the
                ' "Pruefschritthistory" key.
                c1daten.DataSource = Nothing
                c1daten.DataSource = objDataset1.Tables(0)
                c1daten.DataMember = objDataset1.Tables(0).TableName

                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschritthistory", objDataset1.Tables(0), True)

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                sqlconn.Close()
                da.Dispose()
                cmd.Dispose()
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

#End Region

End Class
