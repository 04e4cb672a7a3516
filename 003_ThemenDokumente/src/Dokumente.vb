' A user control that lists documents in a C1 TrueDBGrid and lets the user create, edit, delete,
' open and drop in documents. The option properties feed shared Globals fields and decide what is
' loaded: Refresh_Dokumente loads by ThemaNr and Doktype unless Pruefschrittnr is above 0, in
' which case it loads by Pruefschrittnr. Every load goes through the clsDok instance into
' dtDokumente, which is then bound to the grid. Set_Imagevalues then writes an icon code into each
' row and maps the codes to images. Each edit action opens frmDokument modally and reloads the
' grid after the dialog closes.
Imports ThemenDokumente.DMS
Imports System.ComponentModel
Public Class Dokumente
    ''' <summary>
    ''' Helper that sets the grid column titles again after each rebind.
    ''' </summary>
    Private SpaltenTitel As New ThemenDokumente.Utils.Tabellenspalte
    ''' <summary>
    ''' Holds the table currently bound to the grid; the load methods replace it, and
    ''' Set_Imagevalues writes the DokIcon codes into it.
    ''' </summary>
    Private dtDokumente As New DataTable
    ''' <summary>
    ''' Every database read, delete and document display in this control goes through this one
    ''' clsDok instance.
    ''' </summary>
    Private Dokument As New clsDok

    ''' <summary>
    ''' DefaultValue only tells the designer which value need not be serialized, so the backing
    ''' field still starts as Nothing. A changed value is also copied into both Globals connection
    ''' string fields.
    ''' </summary>
    <DefaultValue("data source=dbserver.example;initial catalog=TIM;persist security info=False;workstation id=WORKSTATION;packet size=4096;user id=sa;password=<password>")> _
    <Description("ConnectionString")> _
    <Category("Options")> _
    Public Property ConnectionString() As String
        Get
            Return m_ConnectionString
        End Get
        Set(ByVal value As String)
            If (Not m_ConnectionString = value) Then
                m_ConnectionString = value
                Globals.conn.sConnectionString = value
                Globals.sConnectionString = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue(1) affects the designer only, so m_Themanr starts at 0. Changing the value
    ''' reloads the grid at once, and any exception from that reload is swallowed.
    ''' </summary>
    <DefaultValue(1)> _
    <Description("ThemaNr")> _
    <Category("Options")> _
    Public Property ThemaNr() As Integer
        Get
            Return m_Themanr
        End Get
        Set(ByVal value As Integer)
            If (Not m_Themanr = value) Then
                m_Themanr = value
                Try
                    Refresh_Dokumente()
                Catch

                End Try
            End If
        End Set
    End Property
    ''' <summary>
    ''' A changed Doktype is only stored. The grid shows the new type after the next
    ''' Refresh_Dokumente, and the frmDokument calls pass it as their second argument.
    ''' </summary>
    <DefaultValue(1)> _
    <Description("Dokumenttype")> _
    <Category("Options")> _
    Public Property Doktype() As Integer
        Get
            Return m_Doktype
        End Get
        Set(ByVal value As Integer)
            If (Not m_Doktype = value) Then
                m_Doktype = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A changed value is also written to Globals.Mitarbeiternr.
    ''' </summary>
    <DefaultValue(1)> _
    <Description("Mitarbeiternr")> _
    <Category("Options")> _
    Public Property Mitarbeiternr() As Integer
        Get
            Return m_Mitarbeiternr
        End Get
        Set(ByVal value As Integer)
            If (Not m_Mitarbeiternr = value) Then
                m_Mitarbeiternr = value
                Globals.Mitarbeiternr = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A changed value is also written to Globals.TmpFilepath.
    ''' </summary>
    <DefaultValue("h:\tssettings\themenmgmt")> _
    <Description("Temp Filepath")> _
    <Category("Options")> _
    Public Property TempFilePath() As String
        Get
            Return m_TempFilePath
        End Get
        Set(ByVal value As String)
            If (Not m_TempFilePath = value) Then
                m_TempFilePath = value
                Globals.TmpFilepath = value
            End If
        End Set
    End Property
    Private m_ConnectionString As String
    Private m_Themanr As Integer
    Private m_Doktype As Integer
    Private m_Mitarbeiternr As Integer
    Private m_TempFilePath As String
    Private m_Show_Toolbar As Boolean = True
    ''' <summary>
    ''' The setter runs only Set_ShowToolbar. Switching the toolbar on therefore makes the new, edit
    ''' and delete menu items visible even while Show_Editfunctions is False, and they stay visible
    ''' until Set_Editfunctions runs again.
    ''' </summary>
    <DefaultValue(True)> _
    <Description("Dateimenu anzeigen")> _
    <Category("Options")> _
    Public Property Show_Toolbar() As Boolean
        Get
            Return m_Show_Toolbar
        End Get
        Set(ByVal value As Boolean)
            If (Not m_Show_Toolbar = value) Then
                m_Show_Toolbar = value
                Set_ShowToolbar()
            End If
        End Set
    End Property
    Private m_Show_Editfunctions As Boolean = True
    ''' <summary>
    ''' Controls buttons 1, 2 and 4 and the three edit menu items. Button 3 and the show item are
    ''' not touched, so documents can still be opened.
    ''' </summary>
    <DefaultValue(True)> _
    <Description("Editfunktionen anzeigen")> _
    <Category("Options")> _
    Public Property Show_Editfunctions() As Boolean
        Get
            Return m_Show_Editfunctions
        End Get
        Set(ByVal value As Boolean)
            If (Not m_Show_Editfunctions = value) Then
                m_Show_Editfunctions = value
                Set_Editfunctions()
            End If
        End Set
    End Property
    Private M_Pruefschrittnr As Integer
    ''' <summary>
    ''' Unlike the other options, this setter has no change check: every assignment reloads the grid
    ''' by Pruefschrittnr, even with 0 or the same value. Once the value is above 0,
    ''' Refresh_Dokumente takes this path instead of loading by ThemaNr.
    ''' </summary>
    Public Property Pruefschrittnr() As Integer
        Get
            Return M_Pruefschrittnr
        End Get
        Set(ByVal value As Integer)
            M_Pruefschrittnr = value
            Get_Dokumente_Pruefschritt()
        End Set
    End Property
    Public Sub Set_ShowToolbar()
        '---------------------------------
        ' Methode : Set_ShowToolbar
        ' Ebene  : public
        ' Funktion: Setzt das Anzeigen (Visible) des Dokumentenmenus (ToolstripDokumente)
        '--------------------------------------------------------------------------------
        If (Me.Show_Toolbar) Then

            NeuesDokumentToolStripMenuItem.Visible = True
            DokumentInformationenBearbeitenToolStripMenuItem.Visible = True
            DokumentLöschenToolStripMenuItem.Visible = True
            DokumentanzeigenToolStripMenuItem.Visible = True
            ToolStrip1.Visible = True
            ' AllowDrop on the grid gates the grid's drag events, so dropping files onto it works
            ' only while the toolbar is shown.
            C1Dokumente.AllowDrop = True

        Else

            NeuesDokumentToolStripMenuItem.Visible = False
            DokumentInformationenBearbeitenToolStripMenuItem.Visible = False
            DokumentLöschenToolStripMenuItem.Visible = False
            ' The show item stays visible in both branches, so opening a document remains possible
            ' with the toolbar hidden.
            DokumentanzeigenToolStripMenuItem.Visible = True
            ToolStrip1.Visible = False
            C1Dokumente.AllowDrop = False

        End If
    End Sub
    Public Sub Set_Editfunctions()
        '---------------------------------
        ' Methode : Set_Editfunctions
        ' Ebene  : public
        ' Funktion: Setzt das Anzeigen der Editbuttons
        '--------------------------------------------------------------------------------

        If (Me.Show_Editfunctions) Then

            ToolStripButton1.Visible = True
            ToolStripButton2.Visible = True
            ToolStripButton4.Visible = True
            NeuesDokumentToolStripMenuItem.Visible = True
            DokumentInformationenBearbeitenToolStripMenuItem.Visible = True
            DokumentLöschenToolStripMenuItem.Visible = True

        Else

            ToolStripButton1.Visible = False
            ToolStripButton2.Visible = False
            ToolStripButton4.Visible = False
            NeuesDokumentToolStripMenuItem.Visible = False
            DokumentInformationenBearbeitenToolStripMenuItem.Visible = False
            DokumentLöschenToolStripMenuItem.Visible = False

        End If
    End Sub
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ' Globals (Verbindung, Mitarbeiter, Temp-Ordner) setzen erst die Eigenschaften: ein neues
        ' Steuerelement lässt die Werte stehen, mit denen die anderen arbeiten.
        ' Set_Editfunctions runs second, so for the three edit menu items its visibility overrides
        ' what Set_ShowToolbar just set.
        Set_ShowToolbar()
        Set_Editfunctions()

    End Sub
    Public Sub Refresh_Dokumente()
        '---------------------------------
        ' Methode : Refresh_Dokumente
        ' Ebene  : public
        ' Funktion: Dokumente lesen und im richtigen Format anzeigen
        '--------------------------------------------------------------------------------
        If (Me.Pruefschrittnr > 0) Then
            Get_Dokumente_Pruefschritt()
        Else
            Try
                ' "none" marks that no Aktiv filter text could be read. Only a text that was read
                ' is put back after the rebind, so the user's filter on the Aktiv column survives
                ' the reload.
                Dim sAktiv As String = "none"
                Try
                    sAktiv = C1Dokumente.Columns("Aktiv").FilterText
                Catch ex As Exception

                End Try
                Dim i As Integer = 0

                ' Bookmark is the current row index and is set back after the reload. If setting
                ' it back throws, for example index 5 when only 3 rows remain, the exception is
                ' ignored.
                i = C1Dokumente.Bookmark
                ' The grid stays disabled while it is rebound and is enabled again at the end. If
                ' anything fails before then, the outer Catch enables it again.
                Me.C1Dokumente.Enabled = False
                'Dokumente lesen
                Get_Dokumente(Me.C1Dokumente, Me.ImageListeDocIcon, Me.Doktype)
                'Spaltentitel übernehmen
                SpaltenTitel.Spaltentitel_aktualisieren(Me.C1Dokumente, "Dokument", dtDokumente, True)
                If (Not sAktiv = "none") Then
                    C1Dokumente.Columns("Aktiv").FilterText = sAktiv
                End If
                Try
                    C1Dokumente.Bookmark = i
                Catch ex As Exception

                End Try
                Me.C1Dokumente.Enabled = True

            Catch ex As Exception
                Me.C1Dokumente.Enabled = True
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Same saving and restoring of the Aktiv filter and the Bookmark as in Refresh_Dokumente. This
    ''' version loads through the public overload by Pruefschrittnr and also maps the DokTypeImage
    ''' column to images.
    ''' </summary>
    Private Sub Get_Dokumente_Pruefschritt()
        '---------------------------------
        ' Methode : Get_Dokumente_Pruefschritt
        ' Ebene  : private
        ' Funktion: Dokumente lesen und im richtigen Format anzeigen
        '--------------------------------------------------------------------------------
        Try
            Dim sAktiv As String = "none"
            Try
                sAktiv = C1Dokumente.Columns("Aktiv").FilterText
            Catch ex As Exception

            End Try
            Dim i As Integer = 0

            i = C1Dokumente.Bookmark
            Me.C1Dokumente.Enabled = False
            'Dokumente lesen
            Get_Dokumente_Pruefschritt(Me.C1Dokumente, Me.ImageListeDocIcon, Pruefschrittnr)
            'Spaltentitel übernehmen
            SpaltenTitel.Spaltentitel_aktualisieren(Me.C1Dokumente, "Dokument", dtDokumente, True)
            If (Not sAktiv = "none") Then
                C1Dokumente.Columns("Aktiv").FilterText = sAktiv
            End If
            ' DokTypeImage values 1, 2 and 3 show images 0, 1 and 2 of ImageListPruefschritt. If
            ' the list has fewer than three images, the outer Catch ends the method with the grid
            ' enabled again but without setting the bookmark back.
            Dim imgVorgabe As Bitmap = New Bitmap(Me.ImageListPruefschritt.Images(0))
            Dim imgDok As Bitmap = New Bitmap(Me.ImageListPruefschritt.Images(1))
            Dim imgakte As Bitmap = New Bitmap(Me.ImageListPruefschritt.Images(2))
            Dim objVorgabe As New C1.Win.C1TrueDBGrid.ValueItem
            Dim objDokument As New C1.Win.C1TrueDBGrid.ValueItem
            Dim objaktue As New C1.Win.C1TrueDBGrid.ValueItem
            objVorgabe.DisplayValue = imgVorgabe
            objVorgabe.Value = 1
            objDokument.DisplayValue = imgDok
            objDokument.Value = 2
            objaktue.DisplayValue = imgakte
            objaktue.Value = 3
            Try
                C1Dokumente.Columns("DokTypeImage").ValueItems.Values.Add(objVorgabe)
                C1Dokumente.Columns("DokTypeImage").ValueItems.Values.Add(objDokument)
                C1Dokumente.Columns("DokTypeImage").ValueItems.Values.Add(objaktue)
                ' Translate makes the grid draw the image of the matching value item instead of
                ' the number.
                C1Dokumente.Columns("DokTypeImage").ValueItems.Translate = True
            Catch ex2 As Exception
                MsgBox(ex2.Message)
            End Try

            Try
                C1Dokumente.Bookmark = i
            Catch ex As Exception

            End Try
            Me.C1Dokumente.Enabled = True


        Catch ex As Exception
            Me.C1Dokumente.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Only unbinds the grid; dtDokumente is kept and is disposed on the next load.
    ''' </summary>
    Public Sub Init()
        Me.C1Dokumente.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' Loads the documents of the current ThemaNr with the given type, binds them and, when an
    ''' image list is passed, sets the icons. Here the parameter Doktype hides the property of the
    ''' same name, and when it is omitted, Nothing turns it into 0.
    ''' </summary>
    Public Function Get_Dokumente(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, Optional ByVal ImgList As ImageList = Nothing, Optional ByVal Doktype As Integer = Nothing)
        Try
            ' The previous table is disposed before the new one is fetched. Any error while doing
            ' so is ignored, so loading always goes on.
            dtDokumente.Dispose()
            dtDokumente = Nothing
        Catch ex As Exception

        End Try

        dtDokumente = Dokument.Get_Dokumente(Me.ThemaNr, Doktype)
        c1data.DataSource = dtDokumente
        ' DataMember names the new table so that the grid binds to it.
        c1data.DataMember = dtDokumente.TableName

        If (Not ImgList Is Nothing) Then
            Set_Imagevalues(c1data, ImgList)
        End If
    End Function
    ''' <summary>
    ''' Works like Get_Dokumente but loads through Get_Dokumente_pruefschritt with the given number
    ''' and 0. ThemaNr and Doktype play no part here.
    ''' </summary>
    Public Function Get_Dokumente_Pruefschritt(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, Optional ByVal ImgList As ImageList = Nothing, Optional ByVal Pruefschrittnr As Integer = Nothing)
        Try
            dtDokumente.Dispose()
            dtDokumente = Nothing
        Catch ex As Exception

        End Try


        dtDokumente = Dokument.Get_Dokumente_pruefschritt(Pruefschrittnr, 0)
        c1data.DataSource = dtDokumente
        c1data.DataMember = dtDokumente.TableName

        If (Not ImgList Is Nothing) Then
            Set_Imagevalues(c1data, ImgList)
        End If
    End Function
    ''' <summary>
    ''' Gives every row of dtDokumente an icon code in DokIcon, chosen from the last four characters
    ''' of Filename, or of Bezeichnung when Filename is empty. It then maps codes 0 to 7 to images 0
    ''' to 7 of imglist. The table needs the columns Filename, Bezeichnung and DokIcon, and imglist
    ''' needs at least eight images.
    ''' </summary>
    Private Sub Set_Imagevalues(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef imglist As ImageList)
        '---------------------------------
        ' Methode : Set_Imagevalues
        '--------------------------------------------------------------------------------

        Dim i As Integer
        Dim StrTemp As String
        For i = 0 To dtDokumente.Rows.Count - 1

            StrTemp = dtDokumente.Rows(i).Item("Filename")
            'Falls kein Dateiname vorhanden ist, muss es ein Internetlink sein
            If (StrTemp = "") Then
                StrTemp = dtDokumente.Rows(i).Item("Bezeichnung")
            End If

            ' Substring would fail on names shorter than four characters, so they become ".div".
            ' That value falls to Case Else and gets code 6.
            If Len(StrTemp) < 4 Then
                StrTemp = ".div"
            End If
            ' Four-character extensions are matched without their dot, and UCase makes the match
            ' case-insensitive. For example, "Bericht.docx" gives "DOCX" and code 1, and
            ' "Plan.xls" gives ".XLS" and code 2.
            Select Case UCase(StrTemp.Substring(Len(StrTemp) - 4, 4))
                Case ".PDF"
                    dtDokumente.Rows(i).Item("DokIcon") = 0
                Case ".DOC", "DOCX", ".DOT", "DOTX"
                    dtDokumente.Rows(i).Item("DokIcon") = 1
                Case ".XLS", ".XLT", "XLSX", "XLTX"
                    dtDokumente.Rows(i).Item("DokIcon") = 2
                Case ".PPT", "PPTX"
                    dtDokumente.Rows(i).Item("DokIcon") = 3
                Case ".HTM", "HTML", ".XML"
                    dtDokumente.Rows(i).Item("DokIcon") = 4
                Case ".MSG"
                    dtDokumente.Rows(i).Item("DokIcon") = 5
                Case ".JPG", ".TIF"
                    dtDokumente.Rows(i).Item("DokIcon") = 7
                Case Else
                    ' An entry with no known extension gets web code 4 when it contains WWW or
                    ' HTTP anywhere, such as a Bezeichnung used as a link. Every other entry gets
                    ' 6.
                    If InStr(UCase(StrTemp), "WWW") > 0 Or InStr(UCase(StrTemp), "HTTP") Then
                        dtDokumente.Rows(i).Item("DokIcon") = 4
                    Else
                        dtDokumente.Rows(i).Item("DokIcon") = 6
                    End If
            End Select
        Next

        ' Each image index equals the value item code, so the order of imglist must match the
        ' codes set above: 0 PDF, 1 Word, 2 Excel, 3 PowerPoint, 4 web, 5 MSG, 6 other, 7 picture.
        Dim imgPDF As Bitmap = New Bitmap(imglist.Images(0))
        Dim imgWORD As Bitmap = New Bitmap(imglist.Images(1))
        Dim imgExcel As Bitmap = New Bitmap(imglist.Images(2))
        Dim imgPPT As Bitmap = New Bitmap(imglist.Images(3))
        Dim imgHTTP As Bitmap = New Bitmap(imglist.Images(4))
        Dim imgOUTL As Bitmap = New Bitmap(imglist.Images(5))
        Dim imgDIV As Bitmap = New Bitmap(imglist.Images(6))
        Dim imgJPEG As Bitmap = New Bitmap(imglist.Images(7))
        Dim objPDf As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objWord As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objExcel As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objppoint As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objhttp As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objouttl As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objdiv As New C1.Win.C1TrueDBGrid.ValueItem
        Dim objjpeg As New C1.Win.C1TrueDBGrid.ValueItem

        objPDf.DisplayValue = imgPDF
        objPDf.Value = 0
        objWord.DisplayValue = imgWORD
        objWord.Value = 1
        objExcel.DisplayValue = imgExcel
        objExcel.Value = 2
        objppoint.DisplayValue = imgPPT
        objppoint.Value = 3
        objhttp.DisplayValue = imgHTTP
        objhttp.Value = 4
        objouttl.DisplayValue = imgOUTL
        objouttl.Value = 5
        objdiv.DisplayValue = imgDIV
        objdiv.Value = 6
        objjpeg.DisplayValue = imgJPEG
        objjpeg.Value = 7

        Try
            c1data.Columns("DokIcon").ValueItems.Values.Add(objPDf)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objWord)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objExcel)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objppoint)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objhttp)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objouttl)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objdiv)
            c1data.Columns("DokIcon").ValueItems.Values.Add(objjpeg)

            c1data.Columns("DokIcon").ValueItems.Translate = True
        Catch ex2 As Exception
            MsgBox(ex2.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Binds the documents of the current ThemaNr with the document type fixed at 1. The previous
    ''' table is replaced here without being disposed.
    ''' </summary>
    Public Function Get_Dokumente(ByRef c1data As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Vertragselementnr As Integer, Optional ByVal ImgList As ImageList = Nothing)


        dtDokumente = Dokument.Get_Dokumente(Me.ThemaNr, 1)
        c1data.DataSource = dtDokumente
        c1data.DataMember = dtDokumente.TableName
        If (Not ImgList Is Nothing) Then
            Set_Imagevalues(c1data, ImgList)
        End If

    End Function
    ''' <summary>
    ''' Returns the table for any topic number with the current Doktype property, without binding it
    ''' and without touching dtDokumente.
    ''' </summary>
    Public Function Get_Dokumente(ByVal nThemanr As Integer) As DataTable
        Return Dokument.Get_Dokumente(nThemanr, Doktype)
    End Function

    ''' <summary>
    ''' e.Data holds the dropped file paths. Each path opens its own modal frmDokument, in the order
    ''' dropped, and the grid is reloaded once after the last dialog closes.
    ''' </summary>
    Private Sub Dokumente_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles C1Dokumente.DragDrop
        Dim strFiles As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        Dim intI As Integer
        For intI = 0 To strFiles.Length - 1
            ' The arguments match the new-document action (0 and True), with the dropped path
            ' added.
            Dim dial As New frmDokument(0, Doktype, ThemaNr, False, True, strFiles(intI))
            dial.ShowDialog()
        Next
        Refresh_Dokumente()
    End Sub

    ''' <summary>
    ''' The control's own DragEnter allows only file drops and refuses everything else; the grid has
    ''' its own DragEnter below.
    ''' </summary>
    Private Sub Dokumente_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Dokumente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Refresh_Dokumente()
    End Sub

    ''' <summary>
    ''' A double-click opens the current row's document through the show action, and any error is
    ''' ignored.
    ''' </summary>
    Private Sub C1Dokumente_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1Dokumente.DoubleClick
        '---------------------------------
        ' Methode : C1Dokumente_DoubleClick
        ' Funktion: Doppelklick auf Dokument
        '--------------------------------------------------------------------------------
        Try
            DokumentanzeigenToolStripMenuItem_Click(sender, e)


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Moves the current row to the row under the pointer. The menu actions all read Dokumentnr
    ''' from the current row, so they act on the row just clicked.
    ''' </summary>
    Private Sub C1Dokumente_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Dokumente.MouseDown
        '---------------------------------
        ' Methode : C1Dokumente_MouseDown
        '--------------------------------------------------------------------------------
        C1Dokumente.Bookmark = C1Dokumente.RowContaining(e.Y)

    End Sub

    Private Sub NeuesDokumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuesDokumentToolStripMenuItem.Click
        '---------------------------------
        ' Methode : NeuesDokumentToolStripMenuItem_Click
        ' Funktion: Anlegen eines Dokuments
        '--------------------------------------------------------------------------------
        Try


            ' Passes 0 as the first argument where the edit action passes the selected Dokumentnr.
            ' The grid is reloaded after the dialog closes, whatever the user did in it.
            Dim dial As New frmDokument(0, Doktype, ThemaNr, False, True)
            dial.ShowDialog()
            Refresh_Dokumente()

        Catch ex As Exception

        End Try


    End Sub

    Private Sub DokumentLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentLöschenToolStripMenuItem.Click
        '---------------------------------
        ' Methode : DokumentLöschenToolStripMenuItem_Click
        ' Funktion: Löschen eines Dokuments
        '--------------------------------------------------------------------------------
        Try
            ' Deletes only when the answer equals Yes. Dokumentnr comes from the current row, and
            ' any error is shown in a message box.
            If (MsgBox("Dokument wirklich löschen?", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Assessment-Management") = MsgBoxResult.Yes) Then
                Dokument.Delete_Dokument(C1Dokumente.Columns.Item("Dokumentnr").Value)
                Refresh_Dokumente()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub DokumentanzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentanzeigenToolStripMenuItem.Click
        Try
            ' Show_Doc receives the Dokumentnr of the current row, and errors are ignored.
            Dokument.Show_Doc(C1Dokumente.Columns.Item("Dokumentnr").Value)
        Catch

        End Try


    End Sub

    Private Sub DokumentInformationenBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentInformationenBearbeitenToolStripMenuItem.Click
        Try
            ' Opens frmDokument for the current row's Dokumentnr with False as last argument. The
            ' reload afterwards shows any changes made in the dialog.
            Dim dial As New frmDokument(C1Dokumente.Columns.Item("Dokumentnr").Value, Doktype, ThemaNr, False, False)
            dial.ShowDialog()
            Refresh_Dokumente()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The toolbar buttons forward to the menu handlers: 1 new, 4 edit, 2 delete, 3 show.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        NeuesDokumentToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        DokumentInformationenBearbeitenToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        DokumentLöschenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        DokumentanzeigenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub C1Dokumente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1Dokumente.Click

    End Sub

    ''' <summary>
    ''' For a file drop the grid's DragEnter sets the All effect; otherwise it leaves the effect as
    ''' it is.
    ''' </summary>
    Private Sub C1Dokumente_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles C1Dokumente.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub C1Dokumente_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        ' Handles only the first dropped path and reloads the grid after its dialog closes.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim strFiles As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

            Dim dial As New frmDokument(0, Doktype, ThemaNr, False, True, strFiles(0))
            dial.ShowDialog()
            Refresh_Dokumente()

        End If
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

End Class
