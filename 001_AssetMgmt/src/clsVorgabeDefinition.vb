' Wraps the inherited VorgabeDefinition data layer with the record operations a form needs: load
' one record, save it, insert a blank or copied record, deactivate or delete it, and fill a grid
' with the list. Every write points cpMainConnectionProvider at conn, stamps iMutierer from
' clsmitarbeiter and daMutiert_am with the current time, and calls the base Insert, Update or
' Delete between conn.OpenConnection and conn.CloseConnection(True). Neuer_Datensatz records
' whether the last write was an insert.
Imports System.Windows.Forms

Public Class clsVorgabeDefinition
    Inherits AssetMgmt.DB.clsVorgabeDefinition

    Public daten As New DataTable
    ''' <summary>
    ''' Add_New and Create_Copy set this to True; Save_Data, Delete_Data and Delete set it to False.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False

    Public Mitarbeiterdaten As New DataTable

    Private stammdaten As New db.clsStammdaten

    Private SpaltenTitel As New Utils.Tabellenspalte

    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property

    Public Overloads Sub Dispose()
        MyBase.Dispose()
        Try
            stammdaten = Nothing
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the employee by number and formats the result as "Name Vorname, Tgnummer". If no
    ''' row is found it returns the number in braces, so 57 gives "{57}". Any exception returns an
    ''' empty string.
    ''' </summary>
    Function Get_Mutierer(ByVal nr As Integer) As String

        Try

            Dim clsmit As New AssetMgmt.DB.clsMitarbeiter
            Dim dtmit As New DataTable
            clsmit.cpMainConnectionProvider = conn
            clsmit.iMitarbeiternr = nr
            dtmit = clsmit.SelectOne()

            Dim ret As String = ""

            If dtmit.Rows.Count = 0 Then
                ret = "{" & nr.ToString & "}"
            Else
                ret = clsmit.sName.ToString & " " & clsmit.sVorname.ToString & ", " & clsmit.sTgnummer.ToString
            End If

            clsmit.Dispose()
            dtmit.Dispose()

            Return ret

        Catch
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Stores the number as the key and puts the result of SelectOne into daten while the
    ''' connection is open. It then resolves the modifier into MutiererText. An exception during
    ''' that lookup, for example when reading iMutierer.Value, leaves MutiererText empty.
    ''' </summary>
    Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iVorgabeDefinitionNr = Nr

        conn.OpenConnection()

        daten = SelectOne()

        conn.CloseConnection(True)

        Try
            MutiererText = Get_Mutierer(iMutierer.Value)
        Catch ex As Exception
            MutiererText = ""
        End Try

    End Function

    Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' The modifier and timestamp are overwritten on every save, whatever values were loaded.
        iMutierer = clsmitarbeiter.iMitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' A nonzero Basenr first loads that record. Only the key, both timestamps and the modifier are
    ''' then replaced, so the insert duplicates the remaining fields under a new number. With 0,
    ''' whatever the fields currently hold is inserted. The function returns the new key.
    ''' </summary>
    Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        ' neuen Primärschlüssel abholen

        Dim MeinKey As New DB.clsMyKey_Tabelle
        MeinKey.cpMainConnectionProvider = conn
        ' Both Create_Copy and Add_New get keys from the same "VorgabeDefinition" counter.
        Dim newkey As Long = MeinKey.get_dbkey("VorgabeDefinition")
        MeinKey.Dispose()

        cpMainConnectionProvider = conn

        iVorgabeDefinitionNr = newkey
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = clsmitarbeiter.iMitarbeiternr

        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)
        Neuer_Datensatz = True
        Create_Copy = newkey
    End Function

    ''' <summary>
    ''' Soft delete: sets bAktiv to False and updates the record. If the record is already inactive,
    ''' it exits before any stamp is written.
    ''' </summary>
    Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        If bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = conn
        bAktiv = False
        daMutiert_am = Now()
        iMutierer = clsmitarbeiter.iMitarbeiternr

        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)
        Neuer_Datensatz = False

    End Function

    ''' <summary>
    ''' Physical delete of the record that currently has this key, after an optional load by Basenr.
    ''' </summary>
    Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        cpMainConnectionProvider = conn

        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)
        Neuer_Datensatz = False

    End Function

    ''' <summary>
    ''' Inserts a record with empty text, VorgabeNr 0 and bAktiv True.
    ''' </summary>
    Function Add_New() As Integer
        ' erstellt einen neuen Eintrag in der Haupttabelle
        Dim MeinKey As New DB.clsMyKey_Tabelle
        MeinKey.cpMainConnectionProvider = conn
        Dim newkey As Long = MeinKey.get_dbkey("VorgabeDefinition")
        MeinKey.Dispose()

        iVorgabeDefinitionNr = newkey
        sDefinition = ""
        iVorgabeNr = 0
        sBemerkungen = ""
        daGueltig_bis = "31.12.2099"
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = clsmitarbeiter.iMitarbeiternr

        cpMainConnectionProvider = conn
        Try
            conn.OpenConnection()
            Insert()

        Catch oExcept As Exception
            MsgBox(oExcept.Message)
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True
        Add_New = iVorgabeDefinitionNr.Value
    End Function

    ''' <summary>
    ''' Runs the stored procedure on its own SqlConnection built from sConnectionString instead of
    ''' conn. It binds the first result table to the grid and then applies the column titles for
    ''' "VorgabeDefinition".
    ''' </summary>
    Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Key As Integer)

        Try


            Dim Tabellenset As New DataSet

            Dim sqlconn As New SqlClient.SqlConnection
            Dim sqlda As New SqlClient.SqlDataAdapter("", sqlconn)

            Dim sqlcmd As New SqlClient.SqlCommand

            sqlcmd.CommandText = "sp_get_VorgabeDefinitionen"

            ' Add Parameters to SPROC

            Dim parameter1 As New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Key)
            sqlcmd.Parameters.Add(parameter1)

            sqlcmd.CommandType = CommandType.StoredProcedure
            sqlcmd.Connection = sqlconn

            Try
                sqlconn.ConnectionString = sConnectionString
                sqlconn.Open()

                sqlda.SelectCommand = sqlcmd

                sqlda.Fill(Tabellenset, "Datatable1")
                ' Clearing the DataSource first makes the grid rebind completely to the new table.
                c1daten.DataSource = Nothing
                c1daten.DataSource = Tabellenset.Tables(0)
                c1daten.DataMember = Tabellenset.Tables(0).TableName
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "VorgabeDefinition", Tabellenset.Tables(0), True)

            Catch ex As Exception
                MsgBox(ex.Message)

            Finally
                sqlconn.Close()
                sqlda.Dispose()
                sqlcmd.Dispose()
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function


End Class
