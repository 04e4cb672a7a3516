''' <summary>
''' Manages single Massnahme records through the inherited data-access base, with load, save,
''' soft-delete, hard-delete and insert methods. Each write stamps modifier and time and opens and
''' closes conn around one base call. A status lookup table is loaded when the object is built.
''' Get_Eintraege uses it to count the listed measures per status and append those counts to tree
''' node captions. Get_Data and Save_Data close the connection in Finally blocks, so a failed select
''' or update does not leave it open.
''' </summary>
Public Class clsMassnahme
    Inherits AssetMgmt.db.clsMassnahme

    Public daten As DataTable = New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable
    Private stammdaten As db.clsStammdaten = New db.clsStammdaten
    Private SpaltenTitel As New Utils.Tabellenspalte
    ''' <summary>
    ''' This table is loaded from the "pruefschrittstatus" master data when the object is created.
    ''' Its row count sizes the status counters in Get_Eintraege.
    ''' </summary>
    Public Status As DataTable = stammdaten.Get_Stammdaten("pruefschrittstatus", "")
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
    ''' The base object is disposed first, then the master-data helper is dropped and the status
    ''' table released. Errors during this cleanup are ignored.
    ''' </summary>
    Sub Dispose()
        MyBase.Dispose()
        Try
            stammdaten = Nothing
            Status.Dispose()
        Catch

        End Try
    End Sub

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
            ' A missing employee gives the number in braces, for example "{15}". Any exception
            ' gives an empty string.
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
        ' The select uses iMassnahmeNr as its key. The Finally closes the connection even when
        ' SelectOne throws, and the modifier name is resolved only after that.
        cpMainConnectionProvider = conn

        iMassnahmeNr = Nr
        conn.OpenConnection()

        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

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

        ' Modifier and timestamp are always overwritten before Update.
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = Now

        conn.OpenConnection()

        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False

    End Function

    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        ' With Basenr 0 this works on the loaded record. An inactive record returns without
        ' writing; otherwise the record is marked inactive and updated, not removed.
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
        ' Hard delete through the base class, after loading record Basenr if it is nonzero.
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

        ' The next key for "Massnahme" comes from the key table. It is narrowed to Integer with
        ' CInt, which throws if the Long exceeds the Integer range.
        Dim intNeuerKey As Long = MyKey.get_dbkey("Massnahme")


        MyKey.Dispose()

        iMassnahmeNr = CInt(intNeuerKey)
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)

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

        Return iMassnahmeNr

    End Function


#Region "Datentabellen"

    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Mitarbeiternr As Integer, ByRef tree As DevComponents.AdvTree.AdvTree)

        Try
            Dim objDataset1 As New DataSet
            Dim sqlconn As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("", sqlconn)
            Dim cmd As New SqlClient.SqlCommand

            cmd.CommandText = "sp_get_massnahmen"
            cmd.Parameters.Add(New SqlClient.SqlParameter("@manr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Mitarbeiternr))

            cmd.CommandType = CommandType.StoredProcedure
            cmd.Connection = sqlconn
            Try
                sqlconn.ConnectionString = sConnectionString
                sqlconn.Open()
                da.SelectCommand = cmd
                da.Fill(objDataset1, "Datatable1")

                Dim clsst As New clsStatus
                c1daten.DataSource = Nothing
                c1daten.DataSource = objDataset1.Tables(0)
                c1daten.DataMember = objDataset1.Tables(0).TableName

                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Massnahme", objDataset1.Tables(0), True)

                ' VB array bounds are inclusive, so myInt has indexes 0 to Status.Rows.Count. For
                ' example, 3 status rows give myInt(0) to myInt(3), with status numbers 1 to 3 as
                ' indexes.
                Dim myInt(Status.Rows.Count) As Integer
                For i As Integer = 1 To Status.Rows.Count
                    myInt(i) = 0
                Next
                ' Each result row increments the counter at its StatusNr. Rows with StatusNr 1, 1
                ' and 3 give myInt(1)=2 and myInt(3)=1.
                For Each dr As DataRow In objDataset1.Tables(0).Rows
                    myInt(dr("StatusNr")) += 1
                Next

                ' Each tree node's Tag is used as a status number and its count is appended; for
                ' example, a node with Tag 1 gets " (2)" added. Another call appends another count
                ' to the same text.
                For Each nod As DevComponents.AdvTree.Node In tree.Nodes
                    nod.Text += " (" & myInt(nod.Tag).ToString & ")"
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Cleanup runs on success and on failure, and errors are only shown as message
                ' boxes.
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
