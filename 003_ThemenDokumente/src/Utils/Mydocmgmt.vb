' Moves binary file content between local files and image-type columns of the tables `profil`,
' `dokument`, `AuswertungRptDatei` and `ApplikationArchitektur`. Saving reads a file into a byte
' array, fills a `DataSet` with the key's row, inserts or updates that row, and lets the
' `SqlCommandBuilder` generate the write. Loading fills the row, takes the bytes and writes them
' to a file under the temp path. Columns are addressed by ordinal, so they depend on the table's
' column order under `select *`. Grid layouts use the temp file as a cache ahead of the database,
' and documents are opened by passing the resolved path to the operating system.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports C1.Win.C1TrueDBGrid

Namespace Utils
Public Class MyDocMgmt
	'*********************************************************************************************
	'LAYOUT DATEI
	'*********************************************************************************************
	
	Function Save_LayoutFile(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean
		
        ' Profile number and grid number are joined without a separator, with `Trim` removing the
        ' leading space `Str` adds. For example, `Profilnr` 12 and `GridNo` 3 give "123.lyt".
        Dim filename As String = TmpFilepath & Trim(Str(Profilnr)) & Trim(Str(GridNo)) & ".lyt"
		' The layout is written to disk first and then read back as bytes. The same file is the
		' cache that `Get_Layout` checks before the database.
		c1data.SaveLayout(filename)
		Dim conn As New SqlConnection
		Dim da As New SqlDataAdapter("select * from profil where profilnr = " & Str(Profilnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		Dim fs As New FileStream(filename, FileMode.OpenOrCreate, FileAccess.Read)
		' VB array bounds are upper indices, so the array has `fs.Length` + 1 elements and its
		' last byte stays 0. For a 100-byte file, 101 bytes are stored.
		Dim docarray(fs.Length) As Byte
		fs.Read(docarray, 0, fs.Length)
		fs.Close()
		Try
			conn.ConnectionString = sConnectionString
			conn.Open()
			da.Fill(ds, "profil")
			Dim dr As DataRow
			' No profile row exists yet, so a new row is built by ordinal: profile number,
			' employee, empty text, then the layout bytes. Only grid 1 stores bytes; grid 2 leaves
			' column 3 empty.
			If ds.Tables(0).Rows.Count = 0 Then
				dr = ds.Tables(0).NewRow
				dr.Item(0) = Profilnr
				dr.Item(1) = Mitarbeiternr
				dr.Item(2) = ""
				Select Case GridNo
					Case 1
						dr.Item(3) = docarray
					Case 2
				End Select
				ds.Tables(0).Rows.Add(dr)
				da.Update(ds, "profil")
			Else
				' An existing row only has its layout column replaced; the other columns stay as
				' stored.
				dr = ds.Tables(0).Rows(0)
				Select Case GridNo
					Case 1
						dr.Item(3) = docarray
					Case 2
				End Select
				da.Update(ds, "profil")
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			Return False
		End Try
		fs = Nothing
		scb = Nothing
		ds = Nothing
		da = Nothing
		conn.Close()
		conn = Nothing
		Return True
	End Function
	
	
	''' <summary>
	''' Any failure returns False, including a missing profile row (`Rows(0)` throws) or a grid
	''' number other than 1 (`Doc` stays Nothing and `UBound` throws).
	''' </summary>
	Private Function Get_Layoutfile_from_db(ByVal filename As String, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean
		
		Dim conn As New SqlConnection
        Dim da As New SqlDataAdapter("Select * From profil where profilnr=" & Str(Profilnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		
		Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            da.Fill(ds, "docs")
			Dim dsrow As DataRow = ds.Tables(0).Rows(0)
            Dim Doc() As Byte
            Select Case GridNo
                Case 1
                    Doc = dsrow.Item(3)
                Case 2
            End Select
            Dim b As Long = UBound(Doc)
            Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
            ' Writing `UBound(Doc)` bytes drops the extra trailing element added on save. A
            ' 101-byte value gives back the original 100-byte file.
            fs.Write(Doc, 0, b)
            fs.Close()
            fs = Nothing
            Return True
        Catch ex As Exception
            Return False
        Finally
            conn.Close()
        End Try
	End Function
	
	Function Get_Layout(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean
		Dim filename As String = TmpFilepath & Trim(Str(Profilnr)) & Trim(Str(GridNo)) & ".lyt"
		' An existing temp file wins, so the database is read only when no local copy exists.
		If System.IO.File.Exists(filename) Then
			c1data.LoadLayout(filename)
			Return True
		Else
			If Get_Layoutfile_from_db(filename, GridNo, Profilnr) Then
				c1data.LoadLayout(filename)
				Return True
			Else
				Return False
			End If
		End If
    End Function
    '*********************************************************************************************
    'DOKUMENTE
    'Save_Document
    'Get_Dokument
    'Show_Document
    '*********************************************************************************************
    Function Save_Document(ByVal Dokumentnr As Integer, ByVal Filename As String) As Boolean

        ' Only updates an existing `dokument` row and returns False when none matches. The bytes
        ' go into column 16, the one `Get_Dokument` reads.
        Dim conn As New SqlConnection

        Dim da As New SqlDataAdapter("select * from dokument where dokumentnr =" & Str(Dokumentnr), conn)
        Dim scb As New SqlCommandBuilder(da)
        Dim ds As New DataSet

        ' `OpenOrCreate` creates a missing file empty, which yields a one-element array of a
        ' single zero byte.
        Dim fs As New FileStream(Filename, FileMode.OpenOrCreate, FileAccess.Read)
        Dim docarray(fs.Length) As Byte
        fs.Read(docarray, 0, fs.Length)
        fs.Close()

        Try
            conn.ConnectionString = sConnectionString
            conn.Open()

            da.Fill(ds, "Dokument")
            If ds.Tables(0).Rows.Count = 0 Then
                Return False
            End If
            Dim dr As DataRow
            dr = ds.Tables(0).Rows(0)
            dr.Item(16) = docarray
            da.Update(ds, "Dokument")
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        fs = Nothing
        scb = Nothing
        ds = Nothing
        da = Nothing
        conn.Close()
        conn = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Resolves a document to a file path that can be opened. Any failure returns "", including a
    ''' missing row or a null column. The local `TmpFilepath` hides the global one and gains a
    ''' trailing backslash if it lacks one.
    ''' </summary>
    Function Get_Dokument(ByVal DokumentNr As Integer) As String
        Dim TmpFilepath As String = Globals.TmpFilepath
        If Not Right(TmpFilepath, 1) = "\" Then
            TmpFilepath = TmpFilepath & "\"
        End If
        Dim conn As New SqlConnection
        Dim da As New SqlDataAdapter("Select * From Dokument where DokumentNr=" & Str(DokumentNr), conn)
        Dim scb As New SqlCommandBuilder(da)
        Dim ds As New DataSet
        Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            da.Fill(ds, "Dokument")
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            Select Case dr("Speichertypnr")
                ' Bytes from column 16 are written under the temp folder, using only the file name
                ' part of column 6. For example, "X:\a\b.pdf" becomes the temp folder plus
                ' "b.pdf".
                Case 1 '###### Aus DB speichern
                    Dim tmpdoc() As Byte = dr.Item(16)
                    Dim b As Long = UBound(tmpdoc)
                    TmpFilepath = TmpFilepath + Path.GetFileName(CStr(dr.Item(6)))
                    Dim fs As New FileStream(TmpFilepath, FileMode.Create, FileAccess.Write)
                    fs.Write(tmpdoc, 0, b)
                    fs.Close()
                    fs = Nothing
                Case 2 '###### Aus dem Quellsystem (auf getaktem Verzeichnis) Laufwerk:\Dokumente\DokumentNr.Docraw
                    ' For every other storage type, no file is written and the stored original
                    ' path is returned unchanged.
                    TmpFilepath = dr.Item("OriginalFilename_incl_Path")
                Case 3
                    TmpFilepath = dr.Item("OriginalFilename_incl_Path")
                Case Else
                    TmpFilepath = dr.Item("OriginalFilename_incl_Path")
            End Select
        Catch ex As Exception
            Return ""
        Finally
            conn.Close()
            conn = Nothing
        End Try
        scb = Nothing
        ds = Nothing
        da = Nothing
        Return TmpFilepath
    End Function

    ''' <summary>
    ''' Returns True as soon as a non-empty path has been handed to `OpenSystemFile`.
    ''' </summary>
    Function Show_Document(ByVal Dokumentnr As Integer) As Boolean
        'Zeigt das Dokument in Miridex an
        Dim fname As String = ""
        Try
            fname = Get_Dokument(Dokumentnr)
        Catch
            Return False
        End Try
        If Not fname = "" Then
            OpenSystemFile(fname)
            Return True
        Else
            Return False
        End If
    End Function

	''' <summary>
	''' `Process.Start` with a file path opens it in the program associated with its type. An empty
	''' name starts nothing, and the function then keeps its default result of False.
	''' </summary>
	Function OpenSystemFile(ByVal sFileName As String) As Boolean
        If Len(sFileName) > 0 Then
            System.Diagnostics.Process.Start(sFileName)
            OpenSystemFile = True
        Else
        End If
	End Function
	
	'*********************************************************************************************
	'REPORTS / Auswertungsdatei
	'Save_RptDatei
	'Get_RptDatei
	'*********************************************************************************************
	Function Save_RptDatei(ByVal Auswertungnr As Integer, ByVal AuswertungName As String) As String
		' `AuswertungName` is both the file read from disk and the name saved in column 1; column
		' 2 holds only its bare file name. A new row sets both timestamp columns. An update
		' refreshes only column 5, so the creation time in column 4 is kept. Returns the bare
		' name, or "" on error.
		Dim filename As String
		filename = AuswertungName
		Dim conn As New SqlConnection
		Dim da As New SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		Dim fs As New FileStream(filename, FileMode.OpenOrCreate, FileAccess.Read)
		Dim docarray(fs.Length) As Byte
		fs.Read(docarray, 0, fs.Length)
		fs.Close()
		Try
			conn.ConnectionString = sConnectionString
			conn.Open()
			da.Fill(ds, "RptFile")
			Dim dr As DataRow
			If ds.Tables(0).Rows.Count = 0 Then
				dr = ds.Tables(0).NewRow
				dr.Item(0) = Auswertungnr
				dr.Item(1) = AuswertungName
				dr.Item(2) = RptName(AuswertungName)
				dr.Item(3) = docarray
				dr.Item(4) = Now
				dr.Item(5) = Now
				dr.Item(6) = Mitarbeiternr
				ds.Tables(0).Rows.Add(dr)
				da.Update(ds, "RptFile")
			Else
				dr = ds.Tables(0).Rows(0)
				dr.Item(1) = AuswertungName
				dr.Item(2) = RptName(AuswertungName)
				dr.Item(3) = docarray
				dr.Item(5) = Now
				dr.Item(6) = Mitarbeiternr
				da.Update(ds, "RptFile")
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			Return ""
		End Try
		fs = Nothing
		scb = Nothing
		ds = Nothing
		da = Nothing
		conn.Close()
		conn = Nothing
		Return RptName(AuswertungName)
	End Function
	
	''' <summary>
	''' Returns the trimmed text after the last backslash, or the whole trimmed input if there is
	''' none. For example, "C:\Rpt\Umsatz.rpt " gives "Umsatz.rpt".
	''' </summary>
	Function RptName(ByVal path As String) As String
		Dim tmppath As String
		Dim ipos As Integer
		tmppath = path
		ipos = InStrRev(Trim(tmppath), "\")
		If ipos = 0 Then
			RptName = Trim(tmppath)
		Else
			RptName = Right(Trim(tmppath), Len(Trim(tmppath)) - ipos)
		End If
	End Function
	
	Function Get_RptDatei(ByVal Auswertungnr As String, Optional ByVal fname As String = "") As String
		Dim filename As String
		Dim conn As New SqlConnection
		Dim da As New SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		filename = ""
		Try
			conn.ConnectionString = sConnectionString
			conn.Open()
			da.Fill(ds, "RptFile")
			Dim dsrow As DataRow = ds.Tables(0).Rows(0)
			' Name muss aber speziell ermittelt werden
			filename = TmpFilepath & "\" & Path.GetFileName(dsrow.Item(2).ToString())
			If Not fname = "" Then
				filename = fname
			End If
			Dim Doc() As Byte = dsrow.Item(3)
			Dim b As Long = UBound(Doc)
			Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
			' Writes `UBound` bytes, which matches the extra element that `Save_RptDatei` stores.
			fs.Write(Doc, 0, b)
			fs.Close()
			fs = Nothing
		Catch ex As Exception
			Return ""
		End Try
		scb = Nothing
		ds = Nothing
		da = Nothing
		conn.Close()
		conn = Nothing
		Return filename
	End Function
	
	''' <summary>
	''' Inserts or updates the application's architecture row, with column 0 holding the key and
	''' column 1 the bytes. There is no declared return type, so the result is False on error and
	''' Nothing on success.
	''' </summary>
	Function Save_Architekturfile(ByVal Applikationnr As Integer, ByVal iFilename As String)
		Dim filename As String
		filename = iFilename
		Dim conn As New SqlConnection
		Dim da As New SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		Dim fs As New FileStream(filename, FileMode.OpenOrCreate, FileAccess.Read)
		Dim docarray(fs.Length) As Byte
		fs.Read(docarray, 0, fs.Length)
		fs.Close()
		Try
			conn.ConnectionString = sConnectionString
			conn.Open()
			da.Fill(ds, "RptFile")
			Dim dr As DataRow
			If ds.Tables(0).Rows.Count = 0 Then
				dr = ds.Tables(0).NewRow
				dr.Item(0) = Applikationnr
				dr.Item(1) = docarray
				ds.Tables(0).Rows.Add(dr)
				da.Update(ds, "RptFile")
			Else
				dr = ds.Tables(0).Rows(0)
				dr.Item(1) = docarray
				da.Update(ds, "RptFile")
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
			Return False
		End Try
		fs = Nothing
		scb = Nothing
		ds = Nothing
		da = Nothing
		conn.Close()
		conn = Nothing
	End Function
	
	Function Get_Architekturfile(ByVal Applikationnr As String, Optional ByVal fname As String = "") As String
		Dim filename As String
		Dim conn As New SqlConnection
		Dim da As New SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), conn)
		Dim scb As New SqlCommandBuilder(da)
		Dim ds As New DataSet
		filename = ""
		Try
			conn.ConnectionString = sConnectionString
			conn.Open()
			da.Fill(ds, "RptFile")
			Dim dsrow As DataRow = ds.Tables(0).Rows(0)
			' The file name in the temp folder is always "architekturfile.xml" unless `fname`
			' supplies a full target path. Any failure, including no row, returns "".
			filename = TmpFilepath & "\architekturfile.xml"
			If Not fname = "" Then
				filename = fname
			End If
			Dim Doc() As Byte = dsrow.Item(1)
			Dim b As Long = UBound(Doc)
			Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
			fs.Write(Doc, 0, b)
			fs.Close()
			fs = Nothing
		Catch ex As Exception
			Return ""
		End Try
		scb = Nothing
		ds = Nothing
		da = Nothing
		conn.Close()
		conn = Nothing
		Return filename
	End Function
	
End Class
End Namespace
