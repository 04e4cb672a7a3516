''' <summary>
''' Manages employee records through the inherited DB.clsMitarbeiter, with load, save, soft-delete,
''' hard-delete and insert methods. Each of these stamps modifier and time and opens and closes conn
''' around one base call. Construction loads two master-data tables, which dispose releases.
''' Get_Mitarbeitername formats an employee number as a display name for other classes, such as the
''' history entries.
''' </summary>
Public Class clsMitarbeiterDaten
    Inherits DB.clsMitarbeiter

    Public daten As DataTable = New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable
    Private stammdaten As db.clsStammdaten = New db.clsStammdaten
    Private SpaltenTitel As New Utils.Tabellenspalte
    Public VerantwortlichISIdaten As DataTable = New DataTable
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
    ''' Both master-data tables are fetched on every construction, including the short-lived
    ''' instances created only for name lookups.
    ''' </summary>
    Sub New()
        Mitarbeiterdaten = stammdaten.Get_Stammdaten("mitarbeiter", "bezeichnung")
        VerantwortlichISIdaten = stammdaten.Get_Stammdaten("verantwortungisi", "bezeichnung")
    End Sub

    ''' <summary>
    ''' Releases only the two lookup tables loaded in New.
    ''' </summary>
    Sub dispose()
        Mitarbeiterdaten.Dispose()
        VerantwortlichISIdaten.Dispose()
    End Sub

    Function Get_Mitarbeitername(ByVal nr As Integer) As String
        ' Delegates to Get_Mutierer, so results follow its format: "Name Vorname, Tgnummer" when
        ' found, "{nr}" when no row exists, and an empty string on error.
        Get_Mitarbeitername = Get_Mutierer(nr)
    End Function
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

            ' A separate DB.clsMitarbeiter performs the lookup, so the fields of this instance,
            ' which may hold a loaded record, are not overwritten.
            mit = DA.SelectOne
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
    ''' holt den angegebenen Mitarbeiter
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn

        ' Selecting by iMitarbeiternr replaces the record this instance holds. The modifier name
        ' is resolved afterwards and is blanked if that lookup fails.
        iMitarbeiternr = Nr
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
    ''' speichert den akutellen mitarbeiter in die DB
    ''' </summary>
    Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' Modifier and timestamp are always overwritten before Update.
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)
        daMutiert_am = Now

        conn.OpenConnection()

        Update()

        conn.CloseConnection(True)

        Neuer_Datensatz = False

    End Function

    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        ' Soft delete: with Basenr 0 it uses the loaded record. An inactive record returns without
        ' writing; otherwise bAktiv is cleared and updated.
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
        ' Hard delete through the base class, after loading Basenr if it is nonzero.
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

        ' A new key for "Mitarbeiter" is drawn before the insert, and the text fields are blanked
        ' so the new row starts empty rather than inheriting a previously loaded record.
        Dim intNeuerKey As Long = MyKey.get_dbkey("Mitarbeiter")

        MyKey.Dispose()

        iMitarbeiternr = CInt(intNeuerKey)

        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = CInt(Globals.clsmitarbeiter.iMitarbeiternr)
        sName = ""
        sVorname = ""
        sTgnummer = ""
        sEmail = ""


        cpMainConnectionProvider = conn

        Try
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            ' An insert error shows a message and returns 0 without flagging a new record.
            MsgBox(ex.Message)
            Neuer_Datensatz = False
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        ' Only a successful insert marks the record as new and returns its number.
        Neuer_Datensatz = True

        Return iMitarbeiternr

    End Function


End Class
