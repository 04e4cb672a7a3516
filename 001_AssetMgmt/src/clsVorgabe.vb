' Wraps the data-layer Vorgabe record with load, save, copy, soft delete and hard delete, in the
' same pattern as clsFinding but without lookup tables or grid display. Each write points the base
' record at the shared conn and stamps iMutierer from clsmitarbeiter along with the current time.
' Each write also opens conn only around one base call. Create_Copy, Delete_Data and Delete reload
' a record first when given a nonzero number, and Neuer_Datensatz tracks whether the last write
' inserted a row.
Option Strict Off
Option Explicit On
Imports AssetMgmt.DB
Imports AssetMgmt.Utils
Public Class clsVorgabe
    Inherits AssetMgmt.DB.clsVorgabe

    ''' <summary>
    ''' Table returned by the last SelectOne in Get_Data.
    ''' </summary>
    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False

    Public Mitarbeiterdaten As New DataTable

    Private stammdaten As New db.clsStammdaten
    Dim SpaltenTitel As New AssetMgmt.Utils.Tabellenspalte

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
    ''' Releases the base record; the stammdaten reference is then dropped.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
        Try

            stammdaten = Nothing
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Returns "Name Vorname, Tgnummer" for the employee, "{nr}" when no row matches and an empty
    ''' string on any exception.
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
    ''' Loads Vorgabe Nr into the inherited properties and daten, then resolves the editor text,
    ''' leaving it empty if that fails.
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)
        Me.cpMainConnectionProvider = conn
        Me.iVorgabeID = Nr
        conn.OpenConnection()

        daten = Me.SelectOne

        conn.CloseConnection(True)
        Try
            Me.MutiererText = Get_Mutierer(Me.iMutierer.Value)
        Catch ex As Exception
            Me.MutiererText = ""
        End Try
    End Function


    ''' <summary>
    ''' Saves the held values with the current user and time as the latest editor stamp.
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
    ''' Inserts the held or reloaded values under a new key from get_dbkey("Vorgabe"), changing only
    ''' the key, timestamps and editor. Returns the new key.
    ''' </summary>
    Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Me.Get_Data(Basenr)
        End If
        Dim keys As New clsMyKey_Tabelle
        keys.cpMainConnectionProvider = conn
        Dim key As Long

        key = keys.get_dbkey("Vorgabe")
        keys.Dispose()

        Me.cpMainConnectionProvider = conn
        Me.iVorgabeID = key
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
    ''' Soft delete by clearing bAktiv. An already inactive record returns immediately without
    ''' writing.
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
    ''' Deletes the row physically through the base Delete.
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
    ''' Inserts an active entry with iParentID 0 and blank texts under a fresh key and returns that
    ''' key. Insert errors only show a message box, and the connection is closed in Finally.
    ''' </summary>
    Function Add_New() As Integer
        Dim keys As New clsMyKey_Tabelle
        keys.cpMainConnectionProvider = conn
        Dim key As Long

        key = keys.get_dbkey("Vorgabe")
        keys.Dispose()

        Me.iVorgabeID = key
        Me.iParentID = 0
        Me.sBezeichnung = ""
        Me.sBeschreibung = ""
        Me.sKapitelNr = ""
        Me.sKapitelNr = ""
        Me.sDefinition = ""
        Me.sErgaenzungen = ""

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
        Add_New = Me.iVorgabeID.Value
    End Function

End Class
