<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPPlan
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPPlan))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.lblSearchStruktur_Definition = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.tsTxtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.tsBtnSearchStruktur_Definition = New System.Windows.Forms.ToolStripButton
        Me.tsbtnFilterAufheben = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.C1Daten = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.ctxMenuDetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DetailsAnzeigenBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeueDefinitionErfassenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.VorgabeAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrüfschrittGenerierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.TSBtnSave = New System.Windows.Forms.ToolStripButton
        Me.TSBtnAddNew = New System.Windows.Forms.ToolStripButton
        Me.TSBtnDelete = New System.Windows.Forms.ToolStripButton
        Me.TSBtnSetSecurityObject = New System.Windows.Forms.ToolStripButton
        Me.tsbtnReport = New System.Windows.Forms.ToolStripButton
        Me.tsbtncopy1 = New System.Windows.Forms.ToolStripButton
        Me.tsbtnCopy2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GrpDokumente = New System.Windows.Forms.GroupBox
        Me.DokumenteAllgemein = New ThemenDokumente.Dokumente
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.cbSelbstkontrolle = New System.Windows.Forms.CheckBox
        Me.cbKeinMail = New System.Windows.Forms.CheckBox
        Me.lblSelbstkontrolle = New System.Windows.Forms.Label
        Me.lblKeinMail = New System.Windows.Forms.Label
        Me.txtVerantwortlichPlan = New System.Windows.Forms.TextBox
        Me.lblVerantwortlichPlan = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtGueltigbis = New System.Windows.Forms.TextBox
        Me.lblGueltigbis = New System.Windows.Forms.Label
        Me.txtBezeichnung = New System.Windows.Forms.TextBox
        Me.lblBezeichnung = New System.Windows.Forms.Label
        Me.txtBeschreibung = New System.Windows.Forms.TextBox
        Me.lblKontrollaktivität = New System.Windows.Forms.Label
        Me.txtVerantwortungISI = New System.Windows.Forms.TextBox
        Me.txtVerantwortlich = New System.Windows.Forms.TextBox
        Me.lblVerantwortlichISI = New System.Windows.Forms.Label
        Me.lblVerantwortlichDurchführung = New System.Windows.Forms.Label
        Me.txtZeitpunkt = New System.Windows.Forms.TextBox
        Me.lblZeitpunkt = New System.Windows.Forms.Label
        Me.txtPeriodizitaet = New System.Windows.Forms.TextBox
        Me.lblPeriodizitaet = New System.Windows.Forms.Label
        Me.txtPrioritaet = New System.Windows.Forms.TextBox
        Me.lblPrioritaet = New System.Windows.Forms.Label
        Me.lblPruefgegenstand = New System.Windows.Forms.Label
        Me.txtPruefgegenstand = New System.Windows.Forms.TextBox
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DefinitionAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.C1Daten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuDetails.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GrpDokumente.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(958, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.BeendenToolStripMenuItem.Text = "&Schliessen"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripButton1, Me.lblSearchStruktur_Definition, Me.ToolStripButton3, Me.tsTxtSearch, Me.tsBtnSearchStruktur_Definition, Me.tsbtnFilterAufheben})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(958, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBtnQuit
        '
        Me.TSBtnQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnQuit.Image = CType(resources.GetObject("TSBtnQuit.Image"), System.Drawing.Image)
        Me.TSBtnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnQuit.Name = "TSBtnQuit"
        Me.TSBtnQuit.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnQuit.Text = "ToolStripButton1"
        Me.TSBtnQuit.ToolTipText = "Fenster schliessen"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.Visible = False
        '
        'lblSearchStruktur_Definition
        '
        Me.lblSearchStruktur_Definition.Name = "lblSearchStruktur_Definition"
        Me.lblSearchStruktur_Definition.Size = New System.Drawing.Size(46, 22)
        Me.lblSearchStruktur_Definition.Text = "Suchen"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton1"
        Me.ToolStripButton3.Visible = False
        '
        'tsTxtSearch
        '
        Me.tsTxtSearch.Name = "tsTxtSearch"
        Me.tsTxtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'tsBtnSearchStruktur_Definition
        '
        Me.tsBtnSearchStruktur_Definition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSearchStruktur_Definition.Image = CType(resources.GetObject("tsBtnSearchStruktur_Definition.Image"), System.Drawing.Image)
        Me.tsBtnSearchStruktur_Definition.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSearchStruktur_Definition.Name = "tsBtnSearchStruktur_Definition"
        Me.tsBtnSearchStruktur_Definition.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnSearchStruktur_Definition.Text = "Suchen"
        '
        'tsbtnFilterAufheben
        '
        Me.tsbtnFilterAufheben.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFilterAufheben.Image = CType(resources.GetObject("tsbtnFilterAufheben.Image"), System.Drawing.Image)
        Me.tsbtnFilterAufheben.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFilterAufheben.Name = "tsbtnFilterAufheben"
        Me.tsbtnFilterAufheben.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnFilterAufheben.Text = "Filter aufheben"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.C1Daten)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(958, 623)
        Me.SplitContainer1.SplitterDistance = 316
        Me.SplitContainer1.TabIndex = 6
        '
        'C1Daten
        '
        Me.C1Daten.AllowUpdate = False
        Me.C1Daten.AlternatingRows = True
        Me.C1Daten.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1Daten.ContextMenuStrip = Me.ctxMenuDetails
        Me.C1Daten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Daten.FilterBar = True
        Me.C1Daten.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Daten.Images.Add(CType(resources.GetObject("C1Daten.Images"), System.Drawing.Image))
        Me.C1Daten.Location = New System.Drawing.Point(0, 25)
        Me.C1Daten.Name = "C1Daten"
        Me.C1Daten.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Daten.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Daten.PreviewInfo.ZoomFactor = 75
        Me.C1Daten.PrintInfo.PageSettings = CType(resources.GetObject("C1Daten.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Daten.Size = New System.Drawing.Size(958, 291)
        Me.C1Daten.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Daten.TabIndex = 9
        Me.C1Daten.Text = "C1TrueDBGrid1"
        Me.C1Daten.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Silver
        Me.C1Daten.PropBag = resources.GetString("C1Daten.PropBag")
        '
        'ctxMenuDetails
        '
        Me.ctxMenuDetails.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ctxMenuDetails.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailsAnzeigenBearbeitenToolStripMenuItem, Me.NeueDefinitionErfassenToolStripMenuItem, Me.ToolStripMenuItem1, Me.VorgabeAnzeigenToolStripMenuItem, Me.PrüfschrittGenerierenToolStripMenuItem})
        Me.ctxMenuDetails.Name = "ctxMenuDetails"
        Me.ctxMenuDetails.Size = New System.Drawing.Size(246, 98)
        '
        'DetailsAnzeigenBearbeitenToolStripMenuItem
        '
        Me.DetailsAnzeigenBearbeitenToolStripMenuItem.Name = "DetailsAnzeigenBearbeitenToolStripMenuItem"
        Me.DetailsAnzeigenBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.DetailsAnzeigenBearbeitenToolStripMenuItem.Text = "Details anzeigen / bearbeiten"
        '
        'NeueDefinitionErfassenToolStripMenuItem
        '
        Me.NeueDefinitionErfassenToolStripMenuItem.Name = "NeueDefinitionErfassenToolStripMenuItem"
        Me.NeueDefinitionErfassenToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.NeueDefinitionErfassenToolStripMenuItem.Text = "Neuer Assessment-Plan erfassen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(242, 6)
        '
        'VorgabeAnzeigenToolStripMenuItem
        '
        Me.VorgabeAnzeigenToolStripMenuItem.Name = "VorgabeAnzeigenToolStripMenuItem"
        Me.VorgabeAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.VorgabeAnzeigenToolStripMenuItem.Text = "Vorgabe anzeigen"
        '
        'PrüfschrittGenerierenToolStripMenuItem
        '
        Me.PrüfschrittGenerierenToolStripMenuItem.Name = "PrüfschrittGenerierenToolStripMenuItem"
        Me.PrüfschrittGenerierenToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.PrüfschrittGenerierenToolStripMenuItem.Text = "Assessment generieren"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnSave, Me.TSBtnAddNew, Me.TSBtnDelete, Me.TSBtnSetSecurityObject, Me.tsbtnReport, Me.tsbtncopy1, Me.tsbtnCopy2, Me.ToolStripButton2})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(958, 25)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'TSBtnSave
        '
        Me.TSBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSave.Image = CType(resources.GetObject("TSBtnSave.Image"), System.Drawing.Image)
        Me.TSBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSave.Name = "TSBtnSave"
        Me.TSBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSave.Text = "Speichern"
        Me.TSBtnSave.Visible = False
        '
        'TSBtnAddNew
        '
        Me.TSBtnAddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnAddNew.Image = CType(resources.GetObject("TSBtnAddNew.Image"), System.Drawing.Image)
        Me.TSBtnAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnAddNew.Name = "TSBtnAddNew"
        Me.TSBtnAddNew.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnAddNew.Text = "Neu"
        '
        'TSBtnDelete
        '
        Me.TSBtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnDelete.Image = CType(resources.GetObject("TSBtnDelete.Image"), System.Drawing.Image)
        Me.TSBtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnDelete.Name = "TSBtnDelete"
        Me.TSBtnDelete.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnDelete.Text = "Löschen"
        '
        'TSBtnSetSecurityObject
        '
        Me.TSBtnSetSecurityObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSetSecurityObject.Image = CType(resources.GetObject("TSBtnSetSecurityObject.Image"), System.Drawing.Image)
        Me.TSBtnSetSecurityObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSetSecurityObject.Name = "TSBtnSetSecurityObject"
        Me.TSBtnSetSecurityObject.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSetSecurityObject.Text = "SecurityObjekte generieren"
        Me.TSBtnSetSecurityObject.Visible = False
        '
        'tsbtnReport
        '
        Me.tsbtnReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnReport.Image = CType(resources.GetObject("tsbtnReport.Image"), System.Drawing.Image)
        Me.tsbtnReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnReport.Name = "tsbtnReport"
        Me.tsbtnReport.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnReport.Text = "Auswertung"
        Me.tsbtnReport.Visible = False
        '
        'tsbtncopy1
        '
        Me.tsbtncopy1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtncopy1.Image = CType(resources.GetObject("tsbtncopy1.Image"), System.Drawing.Image)
        Me.tsbtncopy1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtncopy1.Name = "tsbtncopy1"
        Me.tsbtncopy1.Size = New System.Drawing.Size(23, 22)
        Me.tsbtncopy1.Text = "In Zwischenablage kopieren"
        Me.tsbtncopy1.Visible = False
        '
        'tsbtnCopy2
        '
        Me.tsbtnCopy2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnCopy2.Image = CType(resources.GetObject("tsbtnCopy2.Image"), System.Drawing.Image)
        Me.tsbtnCopy2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnCopy2.Name = "tsbtnCopy2"
        Me.tsbtnCopy2.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnCopy2.Text = "In Zwischenablage kopieren"
        Me.tsbtnCopy2.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Bearbeiten"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GrpDokumente)
        Me.Panel1.Controls.Add(Me.grpDetails)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(958, 404)
        Me.Panel1.TabIndex = 0
        '
        'GrpDokumente
        '
        Me.GrpDokumente.Controls.Add(Me.DokumenteAllgemein)
        Me.GrpDokumente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpDokumente.Location = New System.Drawing.Point(484, 0)
        Me.GrpDokumente.Name = "GrpDokumente"
        Me.GrpDokumente.Size = New System.Drawing.Size(474, 404)
        Me.GrpDokumente.TabIndex = 69
        Me.GrpDokumente.TabStop = False
        Me.GrpDokumente.Text = "Dokumente"
        '
        'DokumenteAllgemein
        '
        Me.DokumenteAllgemein.ConnectionString = Nothing
        Me.DokumenteAllgemein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DokumenteAllgemein.Doktype = 0
        Me.DokumenteAllgemein.Location = New System.Drawing.Point(3, 16)
        Me.DokumenteAllgemein.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.DokumenteAllgemein.Mitarbeiternr = 0
        Me.DokumenteAllgemein.Name = "DokumenteAllgemein"
        Me.DokumenteAllgemein.Pruefschrittnr = 0
        Me.DokumenteAllgemein.Size = New System.Drawing.Size(468, 385)
        Me.DokumenteAllgemein.TabIndex = 32
        Me.DokumenteAllgemein.TempFilePath = Nothing
        Me.DokumenteAllgemein.ThemaNr = 0
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.cbSelbstkontrolle)
        Me.grpDetails.Controls.Add(Me.cbKeinMail)
        Me.grpDetails.Controls.Add(Me.lblSelbstkontrolle)
        Me.grpDetails.Controls.Add(Me.lblKeinMail)
        Me.grpDetails.Controls.Add(Me.txtVerantwortlichPlan)
        Me.grpDetails.Controls.Add(Me.lblVerantwortlichPlan)
        Me.grpDetails.Controls.Add(Me.Label2)
        Me.grpDetails.Controls.Add(Me.txtGueltigbis)
        Me.grpDetails.Controls.Add(Me.lblGueltigbis)
        Me.grpDetails.Controls.Add(Me.txtBezeichnung)
        Me.grpDetails.Controls.Add(Me.lblBezeichnung)
        Me.grpDetails.Controls.Add(Me.txtBeschreibung)
        Me.grpDetails.Controls.Add(Me.lblKontrollaktivität)
        Me.grpDetails.Controls.Add(Me.txtVerantwortungISI)
        Me.grpDetails.Controls.Add(Me.txtVerantwortlich)
        Me.grpDetails.Controls.Add(Me.lblVerantwortlichISI)
        Me.grpDetails.Controls.Add(Me.lblVerantwortlichDurchführung)
        Me.grpDetails.Controls.Add(Me.txtZeitpunkt)
        Me.grpDetails.Controls.Add(Me.lblZeitpunkt)
        Me.grpDetails.Controls.Add(Me.txtPeriodizitaet)
        Me.grpDetails.Controls.Add(Me.lblPeriodizitaet)
        Me.grpDetails.Controls.Add(Me.txtPrioritaet)
        Me.grpDetails.Controls.Add(Me.lblPrioritaet)
        Me.grpDetails.Controls.Add(Me.lblPruefgegenstand)
        Me.grpDetails.Controls.Add(Me.txtPruefgegenstand)
        Me.grpDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpDetails.Location = New System.Drawing.Point(0, 0)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(484, 404)
        Me.grpDetails.TabIndex = 68
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Details"
        '
        'cbSelbstkontrolle
        '
        Me.cbSelbstkontrolle.AutoSize = True
        Me.cbSelbstkontrolle.Enabled = False
        Me.cbSelbstkontrolle.Location = New System.Drawing.Point(316, 281)
        Me.cbSelbstkontrolle.Name = "cbSelbstkontrolle"
        Me.cbSelbstkontrolle.Size = New System.Drawing.Size(15, 14)
        Me.cbSelbstkontrolle.TabIndex = 91
        Me.cbSelbstkontrolle.UseVisualStyleBackColor = True
        '
        'cbKeinMail
        '
        Me.cbKeinMail.AutoSize = True
        Me.cbKeinMail.Enabled = False
        Me.cbKeinMail.Location = New System.Drawing.Point(106, 280)
        Me.cbKeinMail.Name = "cbKeinMail"
        Me.cbKeinMail.Size = New System.Drawing.Size(15, 14)
        Me.cbKeinMail.TabIndex = 90
        Me.cbKeinMail.UseVisualStyleBackColor = True
        '
        'lblSelbstkontrolle
        '
        Me.lblSelbstkontrolle.AutoSize = True
        Me.lblSelbstkontrolle.Location = New System.Drawing.Point(229, 281)
        Me.lblSelbstkontrolle.Name = "lblSelbstkontrolle"
        Me.lblSelbstkontrolle.Size = New System.Drawing.Size(76, 13)
        Me.lblSelbstkontrolle.TabIndex = 89
        Me.lblSelbstkontrolle.Text = "Selbstkontrolle"
        '
        'lblKeinMail
        '
        Me.lblKeinMail.AutoSize = True
        Me.lblKeinMail.Location = New System.Drawing.Point(7, 281)
        Me.lblKeinMail.Name = "lblKeinMail"
        Me.lblKeinMail.Size = New System.Drawing.Size(50, 13)
        Me.lblKeinMail.TabIndex = 88
        Me.lblKeinMail.Text = "Kein Mail"
        '
        'txtVerantwortlichPlan
        '
        Me.txtVerantwortlichPlan.Location = New System.Drawing.Point(316, 204)
        Me.txtVerantwortlichPlan.Name = "txtVerantwortlichPlan"
        Me.txtVerantwortlichPlan.ReadOnly = True
        Me.txtVerantwortlichPlan.Size = New System.Drawing.Size(125, 20)
        Me.txtVerantwortlichPlan.TabIndex = 87
        '
        'lblVerantwortlichPlan
        '
        Me.lblVerantwortlichPlan.AutoSize = True
        Me.lblVerantwortlichPlan.Location = New System.Drawing.Point(229, 207)
        Me.lblVerantwortlichPlan.Name = "lblVerantwortlichPlan"
        Me.lblVerantwortlichPlan.Size = New System.Drawing.Size(28, 13)
        Me.lblVerantwortlichPlan.TabIndex = 86
        Me.lblVerantwortlichPlan.Text = "Plan"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(229, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Verantwortlich"
        '
        'txtGueltigbis
        '
        Me.txtGueltigbis.Location = New System.Drawing.Point(106, 253)
        Me.txtGueltigbis.Name = "txtGueltigbis"
        Me.txtGueltigbis.ReadOnly = True
        Me.txtGueltigbis.Size = New System.Drawing.Size(103, 20)
        Me.txtGueltigbis.TabIndex = 84
        '
        'lblGueltigbis
        '
        Me.lblGueltigbis.AutoSize = True
        Me.lblGueltigbis.Location = New System.Drawing.Point(9, 256)
        Me.lblGueltigbis.Name = "lblGueltigbis"
        Me.lblGueltigbis.Size = New System.Drawing.Size(50, 13)
        Me.lblGueltigbis.TabIndex = 83
        Me.lblGueltigbis.Text = "Gültig bis"
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.Location = New System.Drawing.Point(106, 13)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.ReadOnly = True
        Me.txtBezeichnung.Size = New System.Drawing.Size(354, 20)
        Me.txtBezeichnung.TabIndex = 82
        '
        'lblBezeichnung
        '
        Me.lblBezeichnung.AutoSize = True
        Me.lblBezeichnung.Location = New System.Drawing.Point(7, 16)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(69, 13)
        Me.lblBezeichnung.TabIndex = 81
        Me.lblBezeichnung.Text = "Bezeichnung"
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.Location = New System.Drawing.Point(106, 45)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.ReadOnly = True
        Me.txtBeschreibung.Size = New System.Drawing.Size(355, 59)
        Me.txtBeschreibung.TabIndex = 80
        '
        'lblKontrollaktivität
        '
        Me.lblKontrollaktivität.AutoSize = True
        Me.lblKontrollaktivität.Location = New System.Drawing.Point(7, 45)
        Me.lblKontrollaktivität.Name = "lblKontrollaktivität"
        Me.lblKontrollaktivität.Size = New System.Drawing.Size(72, 13)
        Me.lblKontrollaktivität.TabIndex = 79
        Me.lblKontrollaktivität.Text = "Beschreibung"
        '
        'txtVerantwortungISI
        '
        Me.txtVerantwortungISI.Location = New System.Drawing.Point(316, 253)
        Me.txtVerantwortungISI.Name = "txtVerantwortungISI"
        Me.txtVerantwortungISI.ReadOnly = True
        Me.txtVerantwortungISI.Size = New System.Drawing.Size(125, 20)
        Me.txtVerantwortungISI.TabIndex = 78
        '
        'txtVerantwortlich
        '
        Me.txtVerantwortlich.Location = New System.Drawing.Point(316, 228)
        Me.txtVerantwortlich.Name = "txtVerantwortlich"
        Me.txtVerantwortlich.ReadOnly = True
        Me.txtVerantwortlich.Size = New System.Drawing.Size(125, 20)
        Me.txtVerantwortlich.TabIndex = 77
        '
        'lblVerantwortlichISI
        '
        Me.lblVerantwortlichISI.AutoSize = True
        Me.lblVerantwortlichISI.Location = New System.Drawing.Point(229, 256)
        Me.lblVerantwortlichISI.Name = "lblVerantwortlichISI"
        Me.lblVerantwortlichISI.Size = New System.Drawing.Size(48, 13)
        Me.lblVerantwortlichISI.TabIndex = 76
        Me.lblVerantwortlichISI.Text = "Kontrolle"
        '
        'lblVerantwortlichDurchführung
        '
        Me.lblVerantwortlichDurchführung.AutoSize = True
        Me.lblVerantwortlichDurchführung.Location = New System.Drawing.Point(229, 231)
        Me.lblVerantwortlichDurchführung.Name = "lblVerantwortlichDurchführung"
        Me.lblVerantwortlichDurchführung.Size = New System.Drawing.Size(72, 13)
        Me.lblVerantwortlichDurchführung.TabIndex = 75
        Me.lblVerantwortlichDurchführung.Text = "Durchführung"
        '
        'txtZeitpunkt
        '
        Me.txtZeitpunkt.Location = New System.Drawing.Point(106, 178)
        Me.txtZeitpunkt.Name = "txtZeitpunkt"
        Me.txtZeitpunkt.ReadOnly = True
        Me.txtZeitpunkt.Size = New System.Drawing.Size(103, 20)
        Me.txtZeitpunkt.TabIndex = 74
        '
        'lblZeitpunkt
        '
        Me.lblZeitpunkt.AutoSize = True
        Me.lblZeitpunkt.Location = New System.Drawing.Point(7, 181)
        Me.lblZeitpunkt.Name = "lblZeitpunkt"
        Me.lblZeitpunkt.Size = New System.Drawing.Size(52, 13)
        Me.lblZeitpunkt.TabIndex = 73
        Me.lblZeitpunkt.Text = "Zeitpunkt"
        '
        'txtPeriodizitaet
        '
        Me.txtPeriodizitaet.Location = New System.Drawing.Point(106, 228)
        Me.txtPeriodizitaet.Name = "txtPeriodizitaet"
        Me.txtPeriodizitaet.ReadOnly = True
        Me.txtPeriodizitaet.Size = New System.Drawing.Size(103, 20)
        Me.txtPeriodizitaet.TabIndex = 72
        '
        'lblPeriodizitaet
        '
        Me.lblPeriodizitaet.AutoSize = True
        Me.lblPeriodizitaet.Location = New System.Drawing.Point(8, 231)
        Me.lblPeriodizitaet.Name = "lblPeriodizitaet"
        Me.lblPeriodizitaet.Size = New System.Drawing.Size(58, 13)
        Me.lblPeriodizitaet.TabIndex = 71
        Me.lblPeriodizitaet.Text = "Periodizität"
        '
        'txtPrioritaet
        '
        Me.txtPrioritaet.Location = New System.Drawing.Point(106, 204)
        Me.txtPrioritaet.Name = "txtPrioritaet"
        Me.txtPrioritaet.ReadOnly = True
        Me.txtPrioritaet.Size = New System.Drawing.Size(103, 20)
        Me.txtPrioritaet.TabIndex = 70
        '
        'lblPrioritaet
        '
        Me.lblPrioritaet.AutoSize = True
        Me.lblPrioritaet.Location = New System.Drawing.Point(7, 207)
        Me.lblPrioritaet.Name = "lblPrioritaet"
        Me.lblPrioritaet.Size = New System.Drawing.Size(42, 13)
        Me.lblPrioritaet.TabIndex = 69
        Me.lblPrioritaet.Text = "Priorität"
        '
        'lblPruefgegenstand
        '
        Me.lblPruefgegenstand.AutoSize = True
        Me.lblPruefgegenstand.Location = New System.Drawing.Point(7, 110)
        Me.lblPruefgegenstand.Name = "lblPruefgegenstand"
        Me.lblPruefgegenstand.Size = New System.Drawing.Size(82, 13)
        Me.lblPruefgegenstand.TabIndex = 68
        Me.lblPruefgegenstand.Text = "Prüfgegenstand"
        '
        'txtPruefgegenstand
        '
        Me.txtPruefgegenstand.Location = New System.Drawing.Point(106, 110)
        Me.txtPruefgegenstand.Multiline = True
        Me.txtPruefgegenstand.Name = "txtPruefgegenstand"
        Me.txtPruefgegenstand.ReadOnly = True
        Me.txtPruefgegenstand.Size = New System.Drawing.Size(355, 59)
        Me.txtPruefgegenstand.TabIndex = 66
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "No Title #6.png")
        Me.ImageList1.Images.SetKeyName(1, "Abort.png")
        Me.ImageList1.Images.SetKeyName(2, "Stop.png")
        Me.ImageList1.Images.SetKeyName(3, "Restore.png")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefinitionAnzeigenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(177, 26)
        '
        'DefinitionAnzeigenToolStripMenuItem
        '
        Me.DefinitionAnzeigenToolStripMenuItem.Name = "DefinitionAnzeigenToolStripMenuItem"
        Me.DefinitionAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DefinitionAnzeigenToolStripMenuItem.Text = "Definition anzeigen"
        '
        'frmPPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(958, 672)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPPlan"
        Me.Text = "Assessment-Plan"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.C1Daten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuDetails.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GrpDokumente.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
End Class
