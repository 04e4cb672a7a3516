' Moves whole files between disk and binary columns in SQL Server: per-profile grid layouts,
' documents, report files and an application architecture file. Each save method reads the file
' into a byte array, fills the matching row through a SqlDataAdapter whose SqlCommandBuilder
' supplies the insert and update commands, sets the blob column and calls Update. Each get method
' fills the row, writes the blob to a file and returns the path or a success flag. All methods use
' the shared TmpFilepath and sConnectionString and address columns by position. Byte arrays are
' one element longer than the file, and readers write only UBound bytes, which drops that extra
' element again.
Imports C1.Win.C1TrueDBGrid
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Namespace Utils
    Public Class MyDocMgmt

        ''' <summary>
        ''' Saves the grid's current layout to the temp file first, then copies that file into
        ''' column 3 of the profil row for Profilnr, inserting the row when none exists. If the
        ''' database step fails, it shows the error and returns False. Get_Layout reads the same
        ''' file name back.
        ''' </summary>
        Public Function Save_LayoutFile(ByRef c1data As C1TrueDBGrid, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean

            Dim sFilename As String
            ' Str puts a leading space before positive numbers, hence Trim. Profilnr 12 with
            ' GridNo 1 gives TmpFilepath + "121.lyt", and no separator is inserted between the two
            ' parts.
            sFilename = TmpFilepath + Trim(Str(Profilnr)) + Trim(Str(GridNo)) + ".lyt"

            c1data.SaveLayout(sFilename)
            'Hauptlayout
            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from profil where profilnr = " & Str(Profilnr), DBConn)

            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet


            ' The file is read outside the Try, so a file error here reaches the caller instead of
            ' the message box.
            Dim BinFile As New FileStream(sFilename, FileMode.OpenOrCreate, FileAccess.Read)

            ' VB array bounds are upper bounds, so a 100-byte file yields 101 elements. The extra
            ' zero byte is stored too and is dropped again when readers write UBound bytes.
            Dim fileData(BinFile.Length) As Byte
            BinFile.Read(fileData, 0, BinFile.Length)
            BinFile.Close()
            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()

                DataAdapter.Fill(DataSet, "profil")
                Dim DataRow As DataRow
                ' When no row exists for this profile, a new one is built with the profile number,
                ' the current Mitarbeiternr and an empty column 2.
                If DataSet.Tables(0).Rows.Count = 0 Then
                    DataRow = DataSet.Tables(0).NewRow()
                    'Insert
                    DataRow(0) = Profilnr
                    DataRow(1) = Mitarbeiternr
                    DataRow(2) = ""
                    ' Only grid 1 maps to a blob column. For any other GridNo the layout is not
                    ' stored, and a new row gets no column 3 value.
                    Select Case GridNo
                        Case 1
                            DataRow(3) = fileData
                    End Select
                    DataSet.Tables(0).Rows.Add(DataRow)
                    ' Update sends the INSERT or UPDATE that the SqlCommandBuilder derived from
                    ' the select statement. Generating the update requires the table's key to be
                    ' among the selected columns.
                    DataAdapter.Update(DataSet, "profil")

                Else
                    DataRow = DataSet.Tables(0).Rows(0)
                    'Update
                    Select Case GridNo
                        Case 1
                            DataRow(3) = fileData
                    End Select
                    DataAdapter.Update(DataSet, "profil")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try

            BinFile = Nothing
            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing

            Return True

        End Function
        ''' <summary>
        ''' Writes the profile's grid-1 layout blob to filename. Each failure raises an exception
        ''' that becomes False: no matching row, a GridNo other than 1 (Contents stays Nothing, so
        ''' UBound fails), a null blob, or an IO error. The Finally closes the connection on every
        ''' path.
        ''' </summary>
        Private Function Get_Layoutfile_from_db(ByVal filename As String, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean

            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("Select * From profil where profilnr=" & Str(Profilnr), DBConn)
            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet
            Dim DataRow As DataRow
            Dim Contents() As Byte

            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()
                DataAdapter.Fill(DataSet, "docs")


                DataRow = DataSet.Tables(0).Rows(0)

                Select Case GridNo
                    Case 1
                        Contents = DataRow(3) 'Hauptlayout
                End Select
                ' UBound of the stored array equals the original file length (see
                ' Save_LayoutFile), so exactly that many bytes are written.
                Dim size As Int64 = UBound(Contents)
                Dim BinFile As New FileStream(filename, FileMode.Create, FileAccess.Write)
                BinFile.Write(Contents, 0, size)
                BinFile.Close()
                BinFile = Nothing
                Return True
            Catch ex As Exception
                Return False
            Finally
                DBConn.Close()
            End Try
        End Function
        ''' <summary>
        ''' A temp file left by an earlier save or fetch is loaded directly. Only when it is missing
        ''' is the layout first pulled from the database into that file, so later calls skip the
        ''' database.
        ''' </summary>
        Public Function Get_Layout(ByRef c1data As C1TrueDBGrid, ByVal GridNo As Integer, ByVal Profilnr As Integer) As Boolean

            Dim sFilename As String
            sFilename = TmpFilepath + Trim(Str(Profilnr)) + Trim(Str(GridNo)) + ".lyt"

            If File.Exists(sFilename) Then
                c1data.LoadLayout(sFilename)
            Else
                If Not Get_Layoutfile_from_db(sFilename, GridNo, Profilnr) Then
                    Return False
                Else
                    c1data.LoadLayout(sFilename)
                End If
            End If

            Return True
        End Function
        ''' <summary>
        ''' Stores the file's bytes in column 16 of an existing dokument row. Unlike the other save
        ''' methods it never inserts, and returns False when no row matches Dokumentnr.
        ''' </summary>
        Public Function Save_Document(ByVal Dokumentnr As Integer, ByVal Filename As String) As Boolean


            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from dokument where dokumentnr =" & Str(Dokumentnr), DBConn)
            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet



            Dim BinFile As New FileStream(Filename, FileMode.OpenOrCreate, FileAccess.Read)

            Dim fileData(BinFile.Length) As Byte
            BinFile.Read(fileData, 0, BinFile.Length)
            BinFile.Close()
            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()


                DataAdapter.Fill(DataSet, "Dokument")
                If DataSet.Tables(0).Rows.Count = 0 Then
                    Save_Document = False
                    Exit Function
                End If
                Dim DataRow As DataRow
                DataRow = DataSet.Tables(0).Rows(0)
                DataRow(16) = fileData  '17. Attrib
                DataAdapter.Update(DataSet, "Dokument")

            Catch ex As Exception
                MsgBox(ex.Message)
                Save_Document = False
                Exit Function
            End Try

            BinFile = Nothing
            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing

            Save_Document = True
        End Function
        ''' <summary>
        ''' Returns a path the caller can open. A document stored in the database (Speichertypnr 1)
        ''' is written to the temp folder under the name in column 6. Every other storage type
        ''' returns the stored OriginalFilename_incl_Path unchanged. Any error, including an unknown
        ''' DokumentNr (Rows(0) then throws), shows a message box and returns an empty string.
        ''' </summary>
        Public Function Get_Dokument(ByVal DokumentNr As Integer) As String

            Dim fullfilename As String = TmpFilepath
            ' Ensures a trailing backslash so that PathInFolder's concatenation lands inside the
            ' folder.
            If (Right(fullfilename, 1) <> "\") Then
                fullfilename = fullfilename + "\"
            End If

            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("Select * From Dokument where DokumentNr=" & Str(DokumentNr), DBConn)
            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet
            Dim DataRow As DataRow

            Dim Contents() As Byte

            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()
                DataAdapter.Fill(DataSet, "Dokument")
                DataRow = DataSet.Tables(0).Rows(0)
                'Check, if the Dokument is in db or not
                With DataRow
                    Dim speicherort As Object = .Item("Speichertypnr")
                    ' Branches 2, 3 and the Else all do the same thing; only type 1 reads the
                    ' blob.
                    If speicherort = 1 Then
                        Contents = DataRow(16) '17. Spalte --> Attribut
                        Dim size As Int64 = UBound(Contents)
                        ' PathInFolder throws if the stored name would resolve outside the temp
                        ' folder, and the Catch turns that into an empty result.
                        fullfilename = PathInFolder(fullfilename, DataRow(6).ToString)
                        Dim BinFile As New FileStream(fullfilename, FileMode.Create, FileAccess.Write)
                        BinFile.Write(Contents, 0, size)
                        BinFile.Close()
                        BinFile = Nothing
                    ElseIf speicherort = 2 Then
                        fullfilename = DataRow("OriginalFilename_incl_Path")
                    ElseIf speicherort = 3 Then
                        fullfilename = DataRow("OriginalFilename_incl_Path")
                    Else : fullfilename = DataRow("OriginalFilename_incl_Path")
                    End If

                End With

            Catch e As System.Exception
                MsgBox(e.Message, MsgBoxStyle.Critical)
                Get_Dokument = ""
                Exit Function
            Finally
                ' Runs even after the Exit Function in the Catch, so the connection is closed on
                ' every path.
                DBConn.Close()
                DBConn = Nothing
            End Try

            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            Get_Dokument = fullfilename
        End Function
        ''' <summary>
        ''' Both statements after Then belong to the single-line If, so True is returned only after
        ''' a non-empty path was handed to OpenSystemFile. Exceptions from OpenSystemFile are not
        ''' caught here.
        ''' </summary>
        Public Function Show_Document(ByVal Dokumentnr As Integer) As Boolean
            Dim filename As String
            filename = Get_Dokument(Dokumentnr)
            If filename <> "" Then OpenSystemFile(filename) : Return True
            Return False
        End Function
        Public Function OpenSystemFile(ByVal sFileName As String) As Boolean

            '--Declare function return value-----------
            Dim bFnRtnVal As Boolean

            '--First verify that we actually have a path to open--
            If Len(sFileName) > 0 Then

                '--Use Process.Start() to open a file.  This technique relies
                '  on the Extension to identify the default program for opening file.
                '  An Exception is generated by this Method if file cannot be oped
                '  with the default program for the file Extension.
                Dim oProcess As System.Diagnostics.Process = Diagnostics.Process.Start(sFileName)

                '--No exception generated if we get this far--
                '  Set return value to True indicating success
                bFnRtnVal = True

            Else
                '--Do nothing in this case.  Return Value is already set to False by Default
            End If

            ' bFnRtnVal starts as False, so an empty name returns False. A failing Process.Start
            ' throws to the caller before this line is reached.
            OpenSystemFile = bFnRtnVal

        End Function
        ''' <summary>
        ''' Reads the file at the full path AuswertungName and stores it in AuswertungRptDatei, with
        ''' column 2 holding only the bare file name from RptName. On insert both timestamp columns
        ''' get Now; on update only column 5 changes, so column 4 keeps the creation time. Returns
        ''' the bare name, or an empty string after a message box on a database error.
        ''' </summary>
        Public Function Save_RptDatei(ByVal Auswertungnr As Integer, ByVal AuswertungName As String) As String

            Dim filename As String
            filename = AuswertungName
            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), DBConn)
            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet

            Dim BinFile As New FileStream(filename, FileMode.OpenOrCreate, FileAccess.Read)

            Dim fileData(BinFile.Length) As Byte
            BinFile.Read(fileData, 0, BinFile.Length)
            BinFile.Close()
            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()

                DataAdapter.Fill(DataSet, "RptFile")
                Dim DataRow As DataRow
                If DataSet.Tables(0).Rows.Count = 0 Then
                    DataRow = DataSet.Tables(0).NewRow()
                    'Insert
                    DataRow(0) = Auswertungnr
                    DataRow(1) = AuswertungName
                    DataRow(2) = RptName(AuswertungName)
                    DataRow(3) = fileData
                    DataRow(4) = Now
                    DataRow(5) = Now
                    DataRow(6) = Mitarbeiternr
                    DataSet.Tables(0).Rows.Add(DataRow)
                    DataAdapter.Update(DataSet, "RptFile")

                Else
                    DataRow = DataSet.Tables(0).Rows(0)
                    'Update
                    DataRow(1) = AuswertungName
                    DataRow(2) = RptName(AuswertungName)
                    DataRow(3) = fileData
                    DataRow(5) = Now
                    DataRow(6) = Mitarbeiternr

                    DataAdapter.Update(DataSet, "RptFile")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Save_RptDatei = ""
                Exit Function
            End Try

            BinFile = Nothing
            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing

            Save_RptDatei = RptName(AuswertungName)
        End Function

        ''' <summary>
        ''' Resolves both paths and rejects a fileName that escapes the folder. For example, folder
        ''' "C:\Tmp\" with "..\x.txt" resolves to "C:\x.txt", so it throws. The separator appended
        ''' to basePath stops "C:\Tmp2\..." from passing as inside "C:\Tmp". The unresolved
        ''' concatenation is what gets returned.
        ''' </summary>
        Private Function PathInFolder(ByVal folder As String, ByVal fileName As String) As String
            Dim basePath As String = Path.GetFullPath(folder)
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString) Then basePath &= Path.DirectorySeparatorChar
            Dim target As String = Path.GetFullPath(folder + fileName)
            If Not target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Throw New IOException("Invalid file name: " & fileName)
            End If
            Return folder + fileName
        End Function

        ''' <summary>
        ''' Returns the trimmed text after the last backslash. " C:\Rpt\Sales.rpt" trims to 16
        ''' characters with the last backslash at position 7, so Right keeps 9 characters,
        ''' "Sales.rpt". Text without a backslash comes back trimmed, and forward slashes are not
        ''' treated as separators.
        ''' </summary>
        Function RptName(ByVal path As String) As String
            Dim RtnName As String
            Dim length As Integer
            RtnName = path
            length = InStrRev(RtnName.Trim, "\")
            If length = 0 Then
                RptName = RtnName.Trim
            Else
                RptName = Microsoft.VisualBasic.Right(RtnName.Trim, Len(RtnName.Trim) - length)
            End If

            Return RptName
        End Function

        ''' <summary>
        ''' Writes the report blob to fname if one is given, otherwise to the stored bare name
        ''' inside the temp folder. Returns the written path, or an empty string on any error,
        ''' including no matching row or a null blob.
        ''' </summary>
        Public Function Get_RptDatei(ByVal Auswertungnr As String, Optional fname As String = "") As String

            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), DBConn)

            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet
            Dim DataRow As DataRow
            Dim Contents() As Byte

            Dim sFilename As String = ""

            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()
                DataAdapter.Fill(DataSet, "RptFile")

                DataRow = DataSet.Tables(0).Rows(0)
                ' A caller-supplied fname is used as given; only the stored name goes through
                ' PathInFolder.
                If fname <> "" Then
                    sFilename = fname
                Else
                    sFilename = PathInFolder(TmpFilepath + "\", DataRow(2).ToString)
                End If
                Contents = DataRow(3)

                Dim size As Int64 = UBound(Contents)
                Dim BinFile As New FileStream(sFilename, FileMode.Create, FileAccess.Write)
                BinFile.Write(Contents, 0, size)
                BinFile.Close()
                BinFile = Nothing

            Catch e As System.Exception
                DBConn.Close()
                Get_RptDatei = ""
                Exit Function
            End Try

            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing

            Get_RptDatei = sFilename
        End Function
        ''' <summary>
        ''' Uses the same insert-or-update pattern as Save_RptDatei, but for ApplikationArchitektur,
        ''' with the file bytes in column 1. A database error shows a message and returns False.
        ''' </summary>
        Public Function Save_Architekturfile(ByVal Applikationnr As Integer, ByVal iFilename As String)
            Dim filename As String
            filename = iFilename
            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), DBConn)
            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet

            Dim BinFile As New FileStream(filename, FileMode.OpenOrCreate, FileAccess.Read)

            Dim fileData(BinFile.Length) As Byte
            BinFile.Read(fileData, 0, BinFile.Length)
            BinFile.Close()
            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()

                ' The DataSet table name "RptFile" is only a local label; the adapter's query
                ' always targets ApplikationArchitektur.
                DataAdapter.Fill(DataSet, "RptFile")
                Dim DataRow As DataRow
                If DataSet.Tables(0).Rows.Count = 0 Then
                    DataRow = DataSet.Tables(0).NewRow()
                    'Insert
                    DataRow(0) = Applikationnr
                    DataRow(1) = fileData

                    DataSet.Tables(0).Rows.Add(DataRow)
                    DataAdapter.Update(DataSet, "RptFile")

                Else
                    DataRow = DataSet.Tables(0).Rows(0)
                    'Update

                    DataRow(1) = fileData

                    DataAdapter.Update(DataSet, "RptFile")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Save_Architekturfile = False
                Exit Function
            End Try

            BinFile = Nothing
            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing


        End Function
        ''' <summary>
        ''' Writes the architecture blob to fname, or to architekturfile.xml in the temp folder, and
        ''' returns that path. Any error, including no row for Applikationnr, returns an empty
        ''' string.
        ''' </summary>
        Public Function Get_Architekturfile(ByVal Applikationnr As String, Optional fname As String = "") As String

            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DataAdapter As New System.Data.SqlClient.SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), DBConn)

            Dim Command As New System.Data.SqlClient.SqlCommandBuilder(DataAdapter)
            Dim DataSet As New DataSet
            Dim DataRow As DataRow
            Dim Contents() As Byte

            Dim sFilename As String = ""

            Try
                DBConn.ConnectionString = sConnectionString
                DBConn.Open()
                DataAdapter.Fill(DataSet, "RptFile")

                DataRow = DataSet.Tables(0).Rows(0)
                sFilename = TmpFilepath + "\architekturfile.xml"
                If fname <> "" Then sFilename = fname
                Contents = DataRow(1)

                Dim size As Int64 = UBound(Contents)
                Dim BinFile As New FileStream(sFilename, FileMode.Create, FileAccess.Write)
                BinFile.Write(Contents, 0, size)
                BinFile.Close()
                BinFile = Nothing

            Catch e As System.Exception
                Get_Architekturfile = ""
                Exit Function
            End Try

            Command = Nothing
            DataSet = Nothing
            DataAdapter = Nothing
            DBConn.Close()
            DBConn = Nothing

            Get_Architekturfile = sFilename
        End Function
    End Class
End Namespace
