' Wraps one category record from the DB-layer base class and runs load, save, soft delete, hard
' delete and create against the shared Globals.conn connection. Each of these operations points
' cpMainConnectionProvider at Globals.conn, opens it, makes one base-class call (SelectOne,
' Update, Delete or Insert) and closes it again. Saves, soft deletes and inserts stamp the
' modifier with the logged-in employee number and the current time. Get_Data also turns the stored
' modifier number into display text through a separate employee lookup.
Imports AssetMgmt.DB

Public Class clsKategorie
    Inherits DB.clsKategorie

    ''' <summary>
    ''' Holds the table returned by the last SelectOne in Get_Data.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set to True only by Add_New, and reset to False by Save_Data, Delete_Data and Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private stammdaten As New AssetMgmt.db.clsStammdaten
    Private mMutierer As String

    ''' <summary>
    ''' Filled by Get_Data with the resolved modifier text, or with an empty string when that lookup
    ''' fails.
    ''' </summary>
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property


    ''' <summary>
    ''' The base object is disposed first, and only then is the stammdaten reference dropped.
    ''' </summary>
    Overloads Sub Dispose()
        MyBase.Dispose()
        Try

            stammdaten = Nothing
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Looks up employee nr on Globals.conn and returns "Name Vorname, Tgnummer". When no row
    ''' matches, it returns the number in braces, so 42 gives "{42}". Any exception gives an empty
    ''' string.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Try
            Dim objMitarbeiter As New DB.clsMitarbeiter
            Dim dt As New DataTable
            objMitarbeiter.cpMainConnectionProvider = Globals.conn
            objMitarbeiter.iMitarbeiternr = nr


            dt = objMitarbeiter.SelectOne()
            Dim rString As String
            If dt.Rows.Count = 0 Then
                rString = "{" & nr.ToString() & "}"
            Else
                ' The text comes from the lookup object's properties, which SelectOne has filled,
                ' not from the rows of dt.
                rString = objMitarbeiter.sName.ToString & " " & objMitarbeiter.sVorname.ToString & ", " & objMitarbeiter.sTgnummer.ToString
            End If
            objMitarbeiter.Dispose()
            dt.Dispose()
            Return rString


        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Loads the record with key Nr into daten and into the inherited fields. The connection is
    ''' closed before the modifier lookup, which opens nothing itself.
    ''' </summary>
    Overloads Function Get_Data(ByVal Nr As Integer)
        Me.cpMainConnectionProvider = Globals.conn
        Me.iKategorienr = Nr
        Globals.conn.OpenConnection()
        Me.daten = Me.SelectOne()
        Globals.conn.CloseConnection(True)
        Try
            ' If iMutierer cannot be read or resolved, MutiererText stays empty instead of the
            ' exception escaping.
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try
    End Function
    ''' <summary>
    ''' Every save overwrites the modifier and timestamp with the current employee and time before
    ''' Update writes the record.
    ''' </summary>
    Overloads Function Save_Data() As Integer
        Me.cpMainConnectionProvider = Globals.conn
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        Me.daMutiert_am = Now

        Globals.conn.OpenConnection()
        Me.Update()
        Globals.conn.CloseConnection(True)
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Soft delete that clears bAktiv instead of removing the row. A nonzero Basenr loads that
    ''' record first; 0 acts on the record already loaded.
    ''' </summary>
    Overloads Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If
        ' A record that is already inactive is left untouched, so its modifier stamp does not
        ' change.
        If Not Me.bAktiv.Value Then
            Exit Function
        End If
        Me.cpMainConnectionProvider = Globals.conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr

        Globals.conn.OpenConnection()
        Me.Update()
        Globals.conn.CloseConnection(True)
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Physical delete through the base class. With Basenr 0 it deletes whatever key is currently
    ''' loaded.
    ''' </summary>
    Overloads Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If

        Me.cpMainConnectionProvider = Globals.conn

        Globals.conn.OpenConnection()
        MyBase.Delete()
        Globals.conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Takes the next "Kategorie" key from the key table, fills in defaults (empty texts, active,
    ''' both timestamps set to now, current employee as modifier) and inserts the row.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim mykey As New AssetMgmt.DB.clsMyKey_Tabelle
        mykey.cpMainConnectionProvider = Globals.conn
        Dim newkey As Long = mykey.get_dbkey("Kategorie")
        mykey.Dispose()
        Me.iKategorienr = newkey
        Me.sBeschreibung = ""
        Me.sBeschreibung_Lang = ""


        Me.iParentid = 0
        Me.bAktiv = True
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr

        Me.cpMainConnectionProvider = Globals.conn

        ' An insert error is only shown in a message box and the connection is still closed.
        ' Neuer_Datensatz is then set and the key is returned either way.
        Try
            Globals.conn.OpenConnection()
            Me.Insert()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Globals.conn.CloseConnection(True)
        End Try


        Me.Neuer_Datensatz = True
        Return Me.iKategorienr
    End Function


End Class
