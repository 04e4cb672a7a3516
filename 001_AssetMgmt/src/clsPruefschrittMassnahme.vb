''' <summary>
''' Wraps the generated data-access base for inspection-step measures with routines that load a
''' record by number, stamp the current employee and time before each write, and bind a grid to a
''' stored-procedure result. The record routines set Globals.conn as provider and open and close it
''' around a single base-class call. Save, copy and soft delete act on whatever the inherited fields
''' currently hold, so Get_Data (or a non-zero Basenr) must run first when working on an existing
''' row. Neuer_Datensatz is True after an insert and False after any other write.
''' </summary>
Public Class clsPruefschrittMassnahme
    Inherits DB.clsPruefSchrittMassnahme
    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Dim stammdaten As New db.clsStammdaten
    Dim SpaltenTitel As New Utils.Tabellenspalte
    Public Verantwortung As New DataTable
    Private mMutierer As String
    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set(value As String)
            mMutierer = value
        End Set
    End Property
    Public Sub New()
        ' Fills the responsibility lookup from master data once, when the instance is built.
        Verantwortung = stammdaten.Get_Stammdaten("Verantwortung", "Bezeichnung")
    End Sub
    ''' <summary>
    ''' Runs the base disposal first, then releases the lookup table and drops the master-data
    ''' helper.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
        Verantwortung.Dispose()
        Try
            stammdaten = Nothing
        Catch : End Try


    End Sub
    ''' <summary>
    ''' Formats an employee as "Name Vorname, Tgnummer"; an unknown number yields the number in
    ''' braces (42 gives "{42}"), and any exception yields an empty string.
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Try
            Dim mitarbeiter As New DB.clsMitarbeiter, daten As New DataTable
            mitarbeiter.cpMainConnectionProvider = Globals.conn
            mitarbeiter.iMitarbeiternr = nr
            daten = mitarbeiter.SelectOne
            If daten.Rows.Count = 0 Then
                Get_Mutierer = "{" + nr.ToString + "}"
            Else
                Get_Mutierer = mitarbeiter.sName.ToString + " " + mitarbeiter.sVorname.ToString + ", " + mitarbeiter.sTgnummer.ToString
            End If
            mitarbeiter.Dispose()
            daten.Dispose()
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Loads one record into daten and resolves the mutator's display name after the connection is
    ''' closed; if iMutierer holds no value, reading Value throws and MutiererText is left empty.
    ''' </summary>
    Public Function Get_Data(Nr As Integer)
        cpMainConnectionProvider = Globals.conn
        iPruefschrittmassnahmeNr = Nr
        Globals.conn.OpenConnection()
        daten = SelectOne()
        Globals.conn.CloseConnection(True)
        Try
            Me.MutiererText = Get_Mutierer(Me.iMutierer.Value)
        Catch ex As Exception
            Me.MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Stamps the logged-in employee and the current time, then updates the row loaded earlier.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = Globals.conn
        iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        daMutiert_am = Now
        Globals.conn.OpenConnection()
        Update()
        Globals.conn.CloseConnection(True)
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Duplicates a record: a fresh key from the key table replaces the number, the stamps are
    ''' reset, and the remaining loaded fields are inserted as a new row; with Basenr 0 the fields
    ''' already in memory are copied.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        Dim tabelle As New DB.clsMyKey_Tabelle, NeueNr As Long
        tabelle.cpMainConnectionProvider = Globals.conn
        NeueNr = tabelle.get_dbkey("PruefschrittMassnahme")
        tabelle.Dispose()
        cpMainConnectionProvider = Globals.conn
        iPruefschrittmassnahmeNr = NeueNr
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        Globals.conn.OpenConnection()
        Insert()
        Globals.conn.CloseConnection(True)
        Me.Neuer_Datensatz = True
        Return NeueNr
    End Function

    ''' <summary>
    ''' Soft delete: clears bAktiv instead of removing the row, and returns early when the record is
    ''' already inactive so its stamps stay unchanged.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        If Not bAktiv.Value Then Exit Function
        cpMainConnectionProvider = Globals.conn
        bAktiv = False
        daMutiert_am = Now
        iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        Globals.conn.OpenConnection()
        Update()
        Globals.conn.CloseConnection(True)
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Hides the base Delete and physically removes the row after loading it when Basenr is given.
    ''' </summary>
    Public Shadows Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        MyBase.Delete()
        Globals.conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Creates an empty, active record under a fresh key; an insert error is only shown in a
    ''' message box, and the record is still flagged new and its number returned.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim tabelle As New DB.clsMyKey_Tabelle, NeueNr As Long
        tabelle.cpMainConnectionProvider = Globals.conn
        NeueNr = tabelle.get_dbkey("PruefschrittMassnahme")
        tabelle.Dispose()
        iPruefschrittmassnahmeNr = NeueNr
        iPruefschrittfindingnr = 0
        sKurzbeschreibung = ""
        sBeschreibung = ""
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.clsmitarbeiter.iMitarbeiternr

        cpMainConnectionProvider = Globals.conn
        Try
            Globals.conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Globals.conn.CloseConnection(True)
        End Try

        Me.Neuer_Datensatz = True
        Return Me.iPruefschrittmassnahmeNr.Value
    End Function

    ''' <summary>
    ''' Binds the grid to the rows returned by sp_get_PruefschrittMassnahme for Key, using its own
    ''' SqlConnection built from the global connection string rather than Globals.conn.
    ''' </summary>
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, Key As Integer, images As ImageList)
        '----------------------------------------------------------------------------------
        Try
            Dim ds As New DataSet
            Dim sqlconnection1 As New SqlClient.SqlConnection()
            Dim sqlDataAdapter As New SqlClient.SqlDataAdapter("", sqlconnection1)
            Dim sqlDatacomm As New SqlClient.SqlCommand
            sqlDatacomm.CommandText = "sp_get_PruefschrittMassnahme"
            sqlDatacomm.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Key))
            sqlDatacomm.CommandType = CommandType.StoredProcedure
            sqlDatacomm.Connection = sqlconnection1
            Try
                sqlconnection1.ConnectionString = Globals.sConnectionString
                sqlconnection1.Open()
                sqlDataAdapter.SelectCommand = sqlDatacomm
                sqlDataAdapter.Fill(ds, "Datatable1")
                ' Clearing DataSource first makes the grid drop its old columns before the new
                ' table is bound.
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName
                ' Applies the configured column titles for the PruefschrittMassnahme grid to the
                ' bound table.
                Me.SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "PruefschrittMassnahme", ds.Tables(0), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                sqlconnection1.Close()
                sqlDataAdapter.Dispose()
                sqlDatacomm.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function


End Class
