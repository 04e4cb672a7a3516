' Wraps the inherited document record with load, insert, update, deactivate and delete operations
' against the shared connection `conn`. Each database call sets the provider to `conn`, opens it,
' runs one base-class operation, and closes it in a `Finally` block. Operations that take a
' `Basenr` first load that row through `Get_Dokument`, so the inherited fields hold its values
' before they are changed. File content, listing queries and grid binding go to `MyDocMgmt`,
' stored procedures and `DomainTable`. `Neuer_Datensatz` records whether the last write was an
' insert.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ThemenDokumente.QUAVAREL.VV.Sysadmin
Imports ThemenDokumente.Utils
Imports C1.Win.C1TrueDBGrid
Namespace DMS

	Public Class clsDok
        Inherits ThemenDokumente.DB.clsDokument

        ''' <summary>
        ''' Only its connection provider is set, in `Get_Dokumenttypen`; the type list itself comes
        ''' from `Stammdaten`.
        ''' </summary>
        Private Dokumenttyp As New ThemenDokumente.DB.clsDokumenttyp
        Private Speichertyp As New ThemenDokumente.DB.clsSpeicherTyp
        ''' <summary>
        ''' Stays Nothing until `Get_Dokumenttypen` has run, because that method is the only place
        ''' that assigns it.
        ''' </summary>
        Public Dokumenttypdaten As DataTable
        Public Speichertypdaten As New DataTable
		''' <summary>
		''' Handles the binary content of documents for `Save_File` and `Show_Doc`.
		''' </summary>
		Private DocMgmt As New MyDocMgmt
		
        Public Dokumente As New DataTable
       

		''' <summary>
		''' Set to True after `Create_Copy` and `Add_New`, and back to False after `Save_Data`,
		''' `Delete_Dokument` and `Delete`.
		''' </summary>
		Public Neuer_Datensatz As Boolean = False
        Public Stammdaten As New db.clsStammdaten
		
		
        ''' <summary>
        ''' Replaced by each `Get_Ablageorte` call with the storage locations of the document passed
        ''' there.
        ''' </summary>
        Public Dokumentablageort As DomainTable
		
		''' <summary>
		''' Sets the key and lets `SelectOne` fill the inherited fields. The connection is closed
		''' even if the select throws. The function has no return type or `Return`, so it yields
		''' Nothing.
		''' </summary>
		Function Get_Dokument(ByVal Nr As Integer)
            Me.cpMainConnectionProvider = conn
            Me.iDokumentNr = New SqlTypes.SqlInt32(Nr)
            Call conn.OpenConnection()
            Try
                Call Me.SelectOne()
            Finally
                Call conn.CloseConnection(True)
            End Try
			
		End Function
		
		''' <summary>
		''' Writes whatever the inherited fields hold, under the current row key, with a fresh
		''' modification time and editor. A row must already be loaded or inserted, and the method
		''' returns that row's key.
		''' </summary>
		Function Save_Data() As Integer
            Me.cpMainConnectionProvider = conn
            Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
            Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
            Call conn.OpenConnection()
            Try
                Call Me.Update()
            Finally
                Call conn.CloseConnection(True)
            End Try
			Neuer_Datensatz = False
            Return Me.iDokumentNr.Value
		End Function
		
		''' ---------------------------------------------------------------------
		''' <summary>
		''' Create_Copy
		''' </summary>
		''' <remarks>Kopiert einen Datensatz und fügt sofort in die DB ein.
		''' Mit Basenr wird die Nummer des Datensatzes ausgewählt.
		''' Wird keine Nummer angegeben, wird der aktuelle Datensatz kopiert.
		''' </remarks>
        ''' ---------------------------------------------------------------------
        Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
            'Schlüssel ermitteln
            If Basenr <> 0 Then
                Call Get_Dokument(Basenr)
            End If
            ' Every field except the key and the audit stamps keeps the loaded row's value, so the
            ' insert duplicates it under a new number. With `Basenr` 0, the fields currently in
            ' memory are copied.
            Dim MyKeys As New DB.clsMyKey_Tabelle
            MyKeys.cpMainConnectionProvider = conn
            Dim ikey As Long = MyKeys.get_dbkey("Dokument")
            MyKeys.Dispose()
            Me.cpMainConnectionProvider = conn
            Me.iDokumentNr = New SqlTypes.SqlInt32(ikey)
            ' The creation and modification times are both reset to now, so the copy does not
            ' inherit the source row's dates.
            Me.daErstellt_am = New SqlTypes.SqlDateTime(Now)
            Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
            Me.iMutierer = New SqlTypes.SqlInt32(Globals.Mitarbeiternr)
            Call conn.OpenConnection()
            Try
                Call Me.Insert()
            Finally
                Call conn.CloseConnection(True)
            End Try
            Neuer_Datensatz = True
            Return ikey
		End Function
		
		''' <summary>
		''' Deactivates the row by writing `bAktiv` False; the row stays in the table. With no
		''' `Return`, the Integer result is always 0.
		''' </summary>
		Function Delete_Dokument(Optional ByVal Basenr As Integer = 0) As Integer
			If Not Basenr = 0 Then Call Get_Dokument(Basenr)
            Me.cpMainConnectionProvider = conn
            Me.bAktiv = New SqlTypes.SqlBoolean(False)
            Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
            Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
            Call conn.OpenConnection()
            Try
                Call Me.Update()
            Finally
                Call conn.CloseConnection(True)
            End Try
			Neuer_Datensatz = False
		End Function

        ''' <summary>
        ''' Removes the row physically. `MyBase` is needed because a plain `Delete()` would resolve
        ''' to this method again and recurse.
        ''' </summary>
        Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
            If Not Basenr = 0 Then Call Get_Dokument(Basenr)
            Me.cpMainConnectionProvider = conn
            Call conn.OpenConnection()
            Try
                Call MyBase.Delete()
            Finally
                Call conn.CloseConnection(True)
            End Try
            Neuer_Datensatz = False
        End Function
		''' <summary>
		''' Inserts an empty document linked to `Elementnr` through `iKeyValue`. The caller must
		''' fill in the text fields and the file content later.
		''' </summary>
		Function Add_New(ByVal Elementnr As Integer, ByVal doktype As Integer) As Integer
            Dim MyKeys As New DB.clsMyKey_Tabelle
            MyKeys.cpMainConnectionProvider = conn
            Dim ikey As Long = MyKeys.get_dbkey("Dokument")
            MyKeys.Dispose()
            Me.iDokumentNr = New SqlTypes.SqlInt32(ikey)
            Me.iKeyValue = New SqlTypes.SqlInt32(Elementnr)
            Me.iDokType = New SqlTypes.SqlInt32(doktype)
            Me.iDokumenttypNr = New SqlTypes.SqlInt32(2)
            Me.sBezeichnung = New SqlTypes.SqlString("")
            Me.sBeschreibung = New SqlTypes.SqlString("")
            Me.sFilename = New SqlTypes.SqlString("")
            Me.sOriginalFilename_incl_Path = New SqlTypes.SqlString("")
            Me.sVersion = New SqlTypes.SqlString("")
            ' The version date is stored as SQL NULL rather than a placeholder date.
            Me.daVersionsdatum = SqlTypes.SqlDateTime.Null
            Me.bAktiv = New SqlTypes.SqlBoolean(True)
            Me.daErstellt_am = New SqlTypes.SqlDateTime(Now)
            Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
            Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
            ' Speichertypnr 1 is the case `MyDocMgmt.Get_Dokument` serves by writing the stored
            ' bytes to a temp file. Content must therefore be uploaded with `Save_File` before
            ' `Show_Doc` can open it.
            Me.iSpeichertypNr = New SqlTypes.SqlInt32(1)
            Me.cpMainConnectionProvider = conn
            Call conn.OpenConnection()
            Try
                Call Me.Insert()
            Finally
                Call conn.CloseConnection(True)
            End Try
            Neuer_Datensatz = True
            Return ikey
        End Function
		
		''' <summary>
		''' The list lands in `Dokumenttypdaten`; the function returns no table itself, so callers
		''' read the field.
		''' </summary>
		Function Get_Dokumenttypen() As DataTable
            'Alle Dokumenttypen 
            Dokumenttyp.cpMainConnectionProvider = conn
            Dokumenttypdaten = Stammdaten.Get_Stammdaten("Dokumenttyp", "Bezeichnung")
		End Function
		
		''' <summary>
		''' The list lands in `Speichertypdaten`, in the same way as in `Get_Dokumenttypen`.
		''' </summary>
		Function Get_Speichertypen() As DataTable
            'Alle Speichertypen 
            Speichertyp.cpMainConnectionProvider = conn
            Speichertypdaten = Stammdaten.Get_Stammdaten("Speichertyp", "Bezeichnung")
		End Function
		
		Function Save_File(ByVal DokumentNr As Integer, ByVal Filename As String) As Boolean
            ' An empty file name means there is nothing to upload, and it counts as success.
            If Filename = "" Then Return True
            If Not DocMgmt.Save_Document(DokumentNr, Filename) Then Return False
            Return True
		End Function
		
		Function Show_Doc(ByVal dokumentnr As Integer) As Boolean
            'Zeigt das Dokument in Miridex an
            Return DocMgmt.Show_Document(dokumentnr)
		End Function
		
		''' <summary>
		''' `Fill` opens `conn.scoDBConnection` if it is closed and closes it again afterwards. The
		''' command and adapter are disposed even when an error occurs. Errors are rethrown with the
		''' procedure name and the original as inner exception.
		''' </summary>
		Function Get_Dokumente(ByVal Keyvalue As Integer, ByVal Doktype As Integer) As DataTable
			
			Dim sqlCmd As New SqlCommand
			Dim ds As New DataTable
			Dim dta As New SqlDataAdapter(sqlCmd)
			
			
			sqlCmd.CommandText = "dbo.sp_get_dokumente"
			sqlCmd.CommandType = CommandType.StoredProcedure
            sqlCmd.Connection = conn.scoDBConnection
			
			'Parameter
			Try
				' The integer key is sent as VarChar(255), so the procedure receives it as text.
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@keyvalue", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Keyvalue))
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@doktype", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Doktype))
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Mitarbeiternr))
				dta.Fill(ds)
				Return ds
				
			Catch ex As Exception
				Throw New Exception("clsDok::" & sqlCmd.CommandText & "::Error occured." & ex.Message, ex)
			Finally
				sqlCmd.Dispose()
				dta.Dispose()
			End Try
			
		End Function

		''' <summary>
		''' Same call pattern and parameters as `Get_Dokumente`; only the stored procedure differs.
		''' </summary>
		Function Get_Dokumente_pruefschritt(ByVal Keyvalue As Integer, ByVal Doktype As Integer) As DataTable
			
			Dim sqlCmd As New SqlCommand
			Dim ds As New DataTable
			Dim dta As New SqlDataAdapter(sqlCmd)
			
			
			sqlCmd.CommandText = "dbo.sp_get_dokumente_Pruefschritt"
			sqlCmd.CommandType = CommandType.StoredProcedure
            sqlCmd.Connection = conn.scoDBConnection
			
			'Parameter
			Try
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@keyvalue", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Keyvalue))
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@doktype", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Doktype))
				sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Mitarbeiternr))
				dta.Fill(ds)
				Return ds
				
			Catch ex As Exception
				Throw New Exception("clsDok::" & sqlCmd.CommandText & "::Error occured." & ex.Message, ex)
			Finally
				sqlCmd.Dispose()
				dta.Dispose()
			End Try
			
		End Function
		
		''' <summary>
		''' Looks up documents of type 2 for the given `Applikationnr`. It returns -1 when none
		''' exist, otherwise the `Dokumentnr` of the first row the procedure returns. For example,
		''' rows 17 and 23 give 17.
		''' </summary>
		Function Exists_Testdrehbuch(ByVal Applikationnr As Integer) As Integer
			Dim tmpds As New DataTable
			tmpds = Get_Dokumente(Applikationnr, 2)
			If tmpds.Rows.Count = 0 Then
				tmpds.Dispose()
				Return - 1
			Else
				Return tmpds.Rows(0).Item("Dokumentnr")
			End If
		End Function
		
		Function Get_Ablageorte(ByVal c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Dokumentnr As Integer)
			
			' `Str(5)` yields " 5" with a leading space, and that text is the filter value passed
			' to `DomainTable`.
			Dokumentablageort = New DomainTable("Dokumentablageort", Str(Dokumentnr), Mitarbeiternr)
            ' The grid is bound to the first table of the domain data set.
            c1data.DataSource = Dokumentablageort.Tabledata
            c1data.DataMember = Dokumentablageort.Tabledata.Tables(0).TableName
			
		End Function
    End Class
End Namespace
