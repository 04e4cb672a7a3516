' Wraps the data-layer finding record with load, save, copy, soft delete, hard delete and grid
' display. Each database method points the base record at the shared conn and sets key or stamp
' fields on the inherited properties. It then opens conn around a single base call and closes it
' afterwards. Create_Copy, Delete_Data and Delete first reload a record through Get_Data when
' given a nonzero number; otherwise they act on the values already held. New keys come from
' clsMyKey_Tabelle, and Get_Eintraege reads through its own SqlConnection and binds the rows to a
' grid with images for three rating columns.
Option Strict Off
Option Explicit On
Imports AssetMgmt.DB
Imports AssetMgmt.Utils
Public Class clsFinding
    Inherits AssetMgmt.DB.clsPruefschrittFinding

    ''' <summary>
    ''' Table returned by the last SelectOne in Get_Data.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set True by Create_Copy and Add_New, and reset to False by Save_Data, Delete_Data and
    ''' Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private stammdaten As New db.clsStammdaten
    Dim SpaltenTitel As New AssetMgmt.Utils.Tabellenspalte
    Private mMutierer As String
    ''' <summary>
    ''' Lookup tables for the three rating columns, filled in the constructor ordered by their Sort
    ''' column and disposed in Dispose.
    ''' </summary>
    Public auswirkung As New DataTable
    Public Kritikalitaet As New DataTable
    Public Wichtigkeit As New DataTable

    ''' <summary>
    ''' Display text for the last editor, filled by Get_Data through Get_Mutierer.
    ''' </summary>
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Value As String)
            mMutierer = Value
        End Set
    End Property
    Public Sub New()
        MyBase.new()
        auswirkung = stammdaten.Get_Stammdaten("auswirkung", "Sort")
        Kritikalitaet = stammdaten.Get_Stammdaten("Kritikalitaet", "Sort")
        Wichtigkeit = stammdaten.Get_Stammdaten("Wichtigkeit", "Sort")
    End Sub
    ''' <summary>
    ''' Releases the base record first, then the three lookup tables.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
        auswirkung.Dispose()
        Kritikalitaet.Dispose()
        Wichtigkeit.Dispose()
        Try

            stammdaten = Nothing
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Builds the editor label "Name Vorname, Tgnummer" from the employee object's properties after
    ''' SelectOne runs. Number 42 with no matching row gives "{42}", and any exception gives an
    ''' empty string.
    ''' </summary>
    Function Get_Mutierer(ByVal nr As Integer) As String
        Try
            Dim mitarbeiter As New clsMitarbeiterDaten
            Dim MitarbeiterdatenT As New DataTable
            mitarbeiter.cpMainConnectionProvider = conn
            mitarbeiter.iMitarbeiternr = nr
            MitarbeiterdatenT = mitarbeiter.SelectOne
            If MitarbeiterdatenT.Rows.Count = 0 Then
                Get_Mutierer = "{" & nr.ToString & "}"
            Else
                Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
            End If
            mitarbeiter.Dispose()
            MitarbeiterdatenT.Dispose()
        Catch
            Get_Mutierer = ""
        End Try
    End Function
    ''' <summary>
    ''' Loads finding Nr into the inherited properties and daten, closes conn, then resolves the
    ''' editor text. If reading iMutierer throws, the text is left empty.
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)
        Me.cpMainConnectionProvider = conn
        Me.iPruefschrittfindingNr = Nr

        conn.OpenConnection()

        daten = MyBase.SelectOne

        conn.CloseConnection(True)
        Try
            Me.MutiererText = Get_Mutierer(Me.iMutierer.Value)
        Catch ex As Exception
            Me.MutiererText = ""
        End Try
    End Function


    ''' <summary>
    ''' Writes the held property values back, stamping the current user from clsmitarbeiter and the
    ''' current time first.
    ''' </summary>
    Function Save_Data() As Integer
        Me.cpMainConnectionProvider = conn
        Me.iMutierer = clsmitarbeiter.iMitarbeiternr
        Me.daMutiert_am = Now

        conn.OpenConnection()

        MyBase.Update()

        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts the held values as a new row. With a nonzero Basenr that record is read first; with
    ''' 0 the values already in memory are used. Only the key, both timestamps and the editor
    ''' change, so the copy keeps every other field. Returns the new key.
    ''' </summary>
    Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If
        Dim keys As New clsMyKey_Tabelle
        keys.cpMainConnectionProvider = conn
        Dim key As Long

        key = keys.get_dbkey("PruefschrittFinding")
        keys.Dispose()

        Me.cpMainConnectionProvider = conn
        Me.iPruefschrittfindingNr = key
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()

        MyBase.Insert()

        conn.CloseConnection(True)
        Neuer_Datensatz = True
        Create_Copy = key
    End Function

    ''' <summary>
    ''' Soft delete that clears bAktiv and saves with a fresh stamp. If the record is already
    ''' inactive it returns at once, writing nothing and leaving Neuer_Datensatz unchanged.
    ''' </summary>
    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If
        If Me.bAktiv.Value = False Then Exit Function
        Me.cpMainConnectionProvider = conn

        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()

        MyBase.Update()

        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Removes the row outright through the base Delete, whereas Delete_Data only deactivates it.
    ''' </summary>
    Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If

        Me.cpMainConnectionProvider = conn

        conn.OpenConnection()

        MyBase.Delete()

        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts an empty, active finding under a fresh key with result number 0 and returns that
    ''' key. Insert errors are shown in a message box and not rethrown, so the key is returned and
    ''' the flag set either way.
    ''' </summary>
    Function Add_New() As Integer
        Dim keys As New clsMyKey_Tabelle
        keys.cpMainConnectionProvider = conn
        Dim key As Long

        key = keys.get_dbkey("Pruefschrittfinding")
        keys.Dispose()

        Me.iPruefschrittfindingNr = key
        Me.iPruefschrittresultatnr = 0
        Me.iPruefschrittfindingNr = key
        Me.sBezeichnung = ""
        Me.sBeschreibung = ""
        Me.bAktiv = 1
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = clsmitarbeiter.iMitarbeiternr
        Me.cpMainConnectionProvider = conn

        Try
            conn.OpenConnection()
            Me.Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.CloseConnection(True)
        End Try


        Neuer_Datensatz = True
        Add_New = Me.iPruefschrittfindingNr.Value
    End Function
    ''' <summary>
    ''' Runs sp_get_PruefschrittFinding for Key on a connection built from sConnectionString, binds
    ''' the first result table to the grid and retitles its columns through SpaltenTitel.
    ''' </summary>
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Key As Integer, ByVal images As ImageList)
        Try
            Dim MyDataSet As New DataSet
            Dim MySqlConnection1 As New System.Data.SqlClient.SqlConnection
            Dim MySqlDataAdapter1 As New System.Data.SqlClient.SqlDataAdapter("", MySqlConnection1)
            Dim MySqlCommand1 As New SqlClient.SqlCommand

            MySqlCommand1.CommandText = "sp_get_PruefschrittFinding"
            MySqlCommand1.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
            MySqlCommand1.CommandType = CommandType.StoredProcedure
            MySqlCommand1.Connection = MySqlConnection1
            Try
                With MySqlConnection1

                    .ConnectionString = sConnectionString

                    .Open()

                End With

                MySqlDataAdapter1.SelectCommand = MySqlCommand1
                MySqlDataAdapter1.Fill(MyDataSet, "Datatable1")


                Try
                    ' An error while clearing the old source is ignored, so rebinding still
                    ' proceeds.
                    c1daten.DataSource = Nothing
                Catch
                End Try
                c1daten.DataSource = MyDataSet.Tables(0)
                c1daten.DataMember = MyDataSet.Tables(0).TableName
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschrittfinding", MyDataSet.Tables(0), True)

                ' The ImageList must hold at least four images; indexes 0 to 3 become the pictures
                ' for stored values 1 to 4.
                Dim bm1 As New Bitmap(images.Images(0))
                Dim bm2 As New Bitmap(images.Images(1))
                Dim bm3 As New Bitmap(images.Images(2))
                Dim bm4 As New Bitmap(images.Images(3))
                Dim listItem1 As New C1.Win.C1TrueDBGrid.ValueItem
                Dim listItem2 As New C1.Win.C1TrueDBGrid.ValueItem
                Dim listItem3 As New C1.Win.C1TrueDBGrid.ValueItem
                Dim listItem4 As New C1.Win.C1TrueDBGrid.ValueItem

                listItem1.DisplayValue = bm1
                listItem1.Value = 1
                listItem2.DisplayValue = bm2
                listItem2.Value = 2
                listItem3.DisplayValue = bm3
                listItem3.Value = 3
                listItem4.DisplayValue = bm4
                listItem4.Value = 4

                ' With Translate on, the grid shows the matching bitmap instead of the number,
                ' e.g. a cell value of 3 displays images(2). The same four items are added to all
                ' three rating columns.
                c1daten.Columns("Auswirkungnr").ValueItems.Values.Add(listItem1)
                c1daten.Columns("Auswirkungnr").ValueItems.Values.Add(listItem2)
                c1daten.Columns("Auswirkungnr").ValueItems.Values.Add(listItem3)
                c1daten.Columns("Auswirkungnr").ValueItems.Values.Add(listItem4)
                c1daten.Columns("Auswirkungnr").ValueItems.Translate = True
                c1daten.Splits(0).DisplayColumns("Auswirkungnr").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

                c1daten.Columns("kritikalitaetnr").ValueItems.Values.Add(listItem1)
                c1daten.Columns("kritikalitaetnr").ValueItems.Values.Add(listItem2)
                c1daten.Columns("kritikalitaetnr").ValueItems.Values.Add(listItem3)
                c1daten.Columns("kritikalitaetnr").ValueItems.Values.Add(listItem4)
                c1daten.Columns("kritikalitaetnr").ValueItems.Translate = True
                c1daten.Splits(0).DisplayColumns("kritikalitaetnr").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

                c1daten.Columns("wichtigkeitnr").ValueItems.Values.Add(listItem1)
                c1daten.Columns("wichtigkeitnr").ValueItems.Values.Add(listItem2)
                c1daten.Columns("wichtigkeitnr").ValueItems.Values.Add(listItem3)
                c1daten.Columns("wichtigkeitnr").ValueItems.Values.Add(listItem4)
                c1daten.Columns("wichtigkeitnr").ValueItems.Translate = True
                c1daten.Splits(0).DisplayColumns("wichtigkeitnr").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center


            Catch ex As Exception
                ' Query or binding errors are only shown; Finally closes the connection and
                ' disposes the adapter and command.
                MsgBox(ex.Message)
            Finally
                MySqlConnection1.Close()
                MySqlDataAdapter1.Dispose()
                MySqlCommand1.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
End Class
