Namespace QUAVAREL.VV.Utils
    Public Class MyDocMgmt
        ''' <summary>
        ''' Saves the grid's current layout to a temp file, reads that file back into bytes and
        ''' stores them in the profil row for the profile, adding the row if none exists. Example:
        ''' profile 12 and grid 1 give "121.lyt", because Str puts a leading space before positive
        ''' numbers and Trim removes it. On a database error it shows the message and returns False.
        ''' </summary>
        Public Function Save_LayoutFile(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, GridNo As Integer, Profilnr As Integer) As Boolean
            Dim filename As String = clsapplication.sTmp_filepath + Trim(Str(Profilnr)) + Trim(Str(GridNo)) + ".lyt"
            c1data.SaveLayout(filename)

            ' The command builder derives from the select the INSERT and UPDATE commands that
            ' da.Update uses.
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("select * from profil where profilnr = " & Str(Profilnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            ' The file is opened and read before the Try, so an I/O error here reaches the caller
            ' instead of the message box below.
            Dim fStr As New IO.FileStream(filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            ' VB array bounds are inclusive, so this array has one element more than the file has
            ' bytes and ends with a zero byte. The readers below write only UBound bytes, so a
            ' stored file comes back at its original length. Example: a 100-byte file gives
            ' indexes 0 to 100 here, and 100 bytes are written back.
            Dim bStringWhole(fStr.Length) As Byte
            Dim myDr As DataRow

            fStr.Read(bStringWhole, 0, fStr.Length)
            fStr.Close()

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "profil")

                ' When there is no row yet, a new one gets the profile number, the current
                ' employee number and an empty third column. The layout bytes go into the fourth
                ' column only for grid 1.
                If ds.Tables(0).Rows.Count = 0 Then
                    myDr = ds.Tables(0).NewRow()
                    myDr.Item(0) = Profilnr
                    myDr.Item(1) = clsmitarbeiter.iMitarbeiternr.Value
                    myDr.Item(2) = ""
                    Select Case GridNo
                        Case 1 'Grid Spalten
                            myDr.Item(3) = bStringWhole
                    End Select
                    ds.Tables(0).Rows.Add(myDr)
                    da.Update(ds, "profil")
                Else
                    ' For an existing row only column 3 changes, and only for grid 1, so other
                    ' grid numbers store nothing new.
                    myDr = ds.Tables(0).Rows(0)
                    Select Case GridNo
                        Case 1 'Grid Spalten
                            myDr.Item(3) = bStringWhole
                    End Select
                    da.Update(ds, "profil")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                connection.Close()
                Return False
            End Try

            fStr = Nothing
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return True
        End Function
        ''' <summary>
        ''' Rows(0) throws when the profile has no row. A grid number other than 1 leaves bString
        ''' empty, so UBound throws. Both end in the Catch and return False without a message, and
        ''' Finally closes the connection on every path.
        ''' </summary>
        Private Function Get_Layoutfile_from_db(filename As String, GridNo As Integer, Profilnr As Integer) As Boolean
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("Select * From profil where profilnr=" & Str(Profilnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim myDr As DataRow
            Dim bString() As Byte

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "docs")
                myDr = ds.Tables(0).Rows(0)

                Dim lngLength As Long
                Select Case GridNo
                    Case 1 'Grid Spalten
                        bString = myDr.Item(3)
                End Select
                ' UBound is the last index, one below the stored length, which drops the trailing
                ' zero byte added by the save methods.
                lngLength = UBound(bString, 1)

                Dim fStr As New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
                fStr.Write(bString, 0, lngLength)
                fStr.Close()
                fStr = Nothing
                Return True
            Catch ex As Exception
                Return False
            Finally
                connection.Close()
            End Try
        End Function

        ''' <summary>
        ''' A file already in the temp folder under the name Save_LayoutFile uses takes precedence;
        ''' only when it is absent is it recreated from the database. False means neither source
        ''' gave a file and the grid keeps its layout.
        ''' </summary>
        Public Function Get_Layout(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, GridNo As Integer, Profilnr As Integer) As Boolean
            Dim filename As String = clsapplication.sTmp_filepath + Trim(Str(Profilnr)) + Trim(Str(GridNo)) + ".lyt"

            If IO.File.Exists(filename) Then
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

        ''' <summary>
        ''' Replaces the content in column 16 of an existing dokument row with the file's bytes. It
        ''' never inserts and returns False when no row has that number.
        ''' </summary>
        Public Function Save_Document(Dokumentnr As Integer, Filename As String) As Boolean
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("select * from dokument where dokumentnr =" & Str(Dokumentnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim fStr As New IO.FileStream(Filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Dim bStringWhole(fStr.Length) As Byte
            Dim myDr As DataRow

            fStr.Read(bStringWhole, 0, fStr.Length)
            fStr.Close()

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "Dokument")

                If ds.Tables(0).Rows.Count = 0 Then
                    connection.Close()
                    Return False
                Else
                    myDr = ds.Tables(0).Rows(0)
                    myDr.Item(16) = bStringWhole

                    da.Update(ds, "Dokument")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try

            fStr = Nothing
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Writes a dokument row's content into the temp folder under the file name kept in column
        ''' 6 and returns that path. The trailing backslash is ensured first because FileInFolder
        ''' joins folder and name by plain concatenation. It returns an empty string, after a
        ''' critical message, when the row is missing, the name resolves outside the folder or
        ''' writing fails.
        ''' </summary>
        Public Function Get_Dokument(DokumentNr As Integer) As String
            Dim filename As String = clsapplication.sTmp_filepath

            If Right(filename, 1) <> "\" Then
                filename = filename & "\"
            End If

            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("Select * From Dokument where DokumentNr=" & Str(DokumentNr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim myDr As DataRow
            Dim bStringWhole() As Byte

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "Dokument")
                myDr = ds.Tables(0).Rows(0)

                bStringWhole = myDr.Item(16)
                Dim lngLength As Long = UBound(bStringWhole, 1)
                filename = FileInFolder(filename, myDr.Item(6).ToString)

                Dim fStr As New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
                fStr.Write(bStringWhole, 0, lngLength)
                fStr.Close()
                fStr = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Return ""
            Finally
                connection.Close()
                connection = Nothing
            End Try
            cb = Nothing
            ds = Nothing
            da = Nothing
            Return filename
        End Function

        ''' <summary>
        ''' An empty path from Get_Dokument means nothing was extracted, so nothing is started and
        ''' False is returned.
        ''' </summary>
        Public Function Show_Document(Dokumentnr As Integer) As Boolean
            Dim filename As String
            filename = Get_Dokument(Dokumentnr)
            If filename <> "" Then
                OpenSystemFile(filename)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns True once the file was handed to Process.Start. For an empty name nothing
        ''' starts, and the function keeps its default value False.
        ''' </summary>
        Public Function OpenSystemFile(sFileName As String) As Boolean
            If Len(sFileName) > 0 Then
                Process.Start(sFileName)
                OpenSystemFile = True
            Else
                'Laufwerk nicht mehr vorhanden
            End If

        End Function

        ''' <summary>
        ''' Stores a report file's bytes in its AuswertungRptDatei row, inserting the row if
        ''' missing. The path goes into column 1 and the bare name from RptName into column 2.
        ''' Column 4 gets the current time only on insert, while column 5 and the employee column 6
        ''' are refreshed on every save. Returns the bare name, or an empty string after showing the
        ''' error.
        ''' </summary>
        Public Function Save_RptDatei(Auswertungnr As Integer, AuswertungName As String) As String
            Dim filename As String = AuswertungName
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim fStr As New IO.FileStream(filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Dim bStringWhole(fStr.Length) As Byte
            Dim myDr As DataRow

            fStr.Read(bStringWhole, 0, fStr.Length)
            fStr.Close()

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "RptFile")

                If ds.Tables(0).Rows.Count = 0 Then
                    myDr = ds.Tables(0).NewRow()
                    myDr(0) = Auswertungnr
                    myDr(1) = AuswertungName
                    myDr(2) = RptName(AuswertungName)
                    myDr(3) = bStringWhole
                    myDr(4) = Now
                    myDr(5) = Now
                    myDr(6) = clsmitarbeiter.iMitarbeiternr.Value
                    ds.Tables(0).Rows.Add(myDr)
                    da.Update(ds, "RptFile")
                Else
                    myDr = ds.Tables(0).Rows(0)
                    myDr(1) = AuswertungName
                    myDr(2) = RptName(AuswertungName)
                    myDr(3) = bStringWhole
                    myDr(5) = Now
                    myDr(6) = clsmitarbeiter.iMitarbeiternr.Value
                    da.Update(ds, "RptFile")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return ""
            End Try

            fStr = Nothing
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return RptName(AuswertungName)
        End Function

        ''' <summary>
        ''' Throws IOException unless name, combined with folder and normalized, lies strictly
        ''' inside folder. Example with folder "C:\tmp\": "a.rpt" resolves to "C:\tmp\a.rpt" and
        ''' passes. "..\a.rpt" resolves to "C:\a.rpt", outside the base, and an empty name resolves
        ''' to the folder itself, failing the length test. An empty folder is checked against the
        ''' current directory. The result is the unnormalized folder &amp; name, so callers supply
        ''' the trailing separator.
        ''' </summary>
        Private Function FileInFolder(folder As String, name As String) As String
            Dim basePath As String = IO.Path.GetFullPath(If(folder = "", ".", folder))
            If Not basePath.EndsWith(IO.Path.DirectorySeparatorChar.ToString) Then
                basePath = basePath & IO.Path.DirectorySeparatorChar
            End If
            Dim fullPath As String = IO.Path.GetFullPath(IO.Path.Combine(basePath, name))
            If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) OrElse fullPath.Length <= basePath.Length Then
                Throw New IO.IOException("Invalid file name: " & name)
            End If
            Return folder & name
        End Function

        ''' <summary>
        ''' Example: in "C:\rpt\sales.rpt" the last backslash is at position 7 of 16, so the
        ''' rightmost 9 characters, "sales.rpt", are returned. A string without a backslash comes
        ''' back trimmed but whole.
        ''' </summary>
        Public Function RptName(path As String) As String
            Dim pos As Integer
            Dim ctlString As String = path
            pos = InStrRev(ctlString.Trim, "\")
            If pos = 0 Then
                Return ctlString.Trim
            End If
            Return Right(ctlString.Trim, Len(ctlString.Trim) - pos)
        End Function

        ''' <summary>
        ''' An explicit fname wins; otherwise the bare name from column 2 is placed in the temp
        ''' folder and checked by FileInFolder. Any failure, such as a missing row or a rejected
        ''' name, closes the open stream and returns an empty string without a message.
        ''' </summary>
        Public Function Get_RptDatei(Auswertungnr As String, Optional fname As String = "") As String
            Dim connection As New SqlClient.SqlConnection
            Dim fStr As IO.FileStream = Nothing
            Dim da As New SqlClient.SqlDataAdapter("select * from AuswertungRptDatei where AuswertungDateiNr = " & Str(Auswertungnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim filename As String = ""
            Dim myDr As DataRow
            Dim bString() As Byte

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "RptFile")
                myDr = ds.Tables(0).Rows(0)
                If fname <> "" Then
                    filename = fname
                Else
                    filename = FileInFolder(clsapplication.sTmp_filepath + "\", myDr(2).ToString)
                End If

                Dim lngLength As Long


                bString = myDr.Item(3)

                lngLength = UBound(bString, 1)

                fStr = New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
                fStr.Write(bString, 0, lngLength)
                fStr.Close()
                fStr = Nothing
            Catch ex As Exception
                If fStr IsNot Nothing Then fStr.Close()
                connection.Close()
                Return ""
            End Try
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return filename
        End Function

        ''' <summary>
        ''' Inserts a row with the application number and the bytes when none exists, else replaces
        ''' the bytes. Declared without a return type, so True or False arrives as Object.
        ''' </summary>
        Public Function Save_Architekturfile(Applikationnr As Integer, iFilename As String)
            Dim filename As String = iFilename
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim fStr As New IO.FileStream(filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Dim bStringWhole(fStr.Length) As Byte
            Dim myDr As DataRow

            fStr.Read(bStringWhole, 0, fStr.Length)
            fStr.Close()

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "RptFile")

                If ds.Tables(0).Rows.Count = 0 Then
                    myDr = ds.Tables(0).NewRow()
                    myDr(0) = Applikationnr
                    myDr(1) = bStringWhole
                    ds.Tables(0).Rows.Add(myDr)
                    da.Update(ds, "RptFile")
                Else
                    myDr = ds.Tables(0).Rows(0)
                    myDr(1) = bStringWhole
                    da.Update(ds, "RptFile")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try

            fStr = Nothing
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Writes to fname, or when that is empty to architekturfile.xml in the temp folder. A
        ''' missing row or a write error returns an empty string.
        ''' </summary>
        Public Function Get_Architekturfile(Applikationnr As String, Optional fname As String = "") As String
            Dim connection As New SqlClient.SqlConnection
            Dim da As New SqlClient.SqlDataAdapter("select * from ApplikationArchitektur where applikationnr = " & Str(Applikationnr), connection)
            Dim cb As New SqlClient.SqlCommandBuilder(da)
            Dim ds As New DataSet
            Dim filename As String = ""
            Dim myDr As DataRow
            Dim bString() As Byte

            Try
                connection.ConnectionString = sConnectionString
                connection.Open()
                da.Fill(ds, "RptFile")
                myDr = ds.Tables(0).Rows(0)
                filename = clsapplication.sTmp_filepath + "\architekturfile.xml"
                If fname <> "" Then
                    filename = fname
                End If

                Dim lngLength As Long


                bString = myDr.Item(1)

                lngLength = UBound(bString, 1)

                Dim fStr As New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
                fStr.Write(bString, 0, lngLength)
                fStr.Close()
                fStr = Nothing
            Catch ex As Exception
                connection.Close()
                Return ""
            End Try
            cb = Nothing
            ds = Nothing
            da = Nothing
            connection.Close()
            connection = Nothing
            Return filename
        End Function

    End Class
End Namespace
