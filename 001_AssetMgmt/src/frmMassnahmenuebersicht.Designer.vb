<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMassnahmenuebersicht
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMassnahmenuebersicht))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuAnmeldenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.lblSearchStruktur_Definition = New System.Windows.Forms.ToolStripLabel()
        Me.tsTxtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.tsBtnSearchStruktur_Definition = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFilterAufheben = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.C1Daten = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ctxMenuPruefschritt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeiterleitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbschliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GrpStatus = New System.Windows.Forms.GroupBox()
        Me.TreeUebersicht = New DevComponents.AdvTree.AdvTree()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnNeuesFinding = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPruefschrittbearbeiten = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFindingDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PnlNotiz = New System.Windows.Forms.Panel()
        Me.GrpNotiz = New System.Windows.Forms.GroupBox()
        Me.txtnotiz = New System.Windows.Forms.TextBox()
        Me.C1Notiz = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.PnlVerantwortlichkeitTermin = New System.Windows.Forms.Panel()
        Me.GrpTermine = New System.Windows.Forms.GroupBox()
        Me.txtMutierer = New System.Windows.Forms.TextBox()
        Me.txtErstelltam = New System.Windows.Forms.TextBox()
        Me.lblMutierer = New System.Windows.Forms.Label()
        Me.txtMutiertam = New System.Windows.Forms.TextBox()
        Me.lblErstelltam = New System.Windows.Forms.Label()
        Me.lblMutiertam = New System.Windows.Forms.Label()
        Me.txtZugewiesen = New System.Windows.Forms.TextBox()
        Me.lblZugeweisen = New System.Windows.Forms.Label()
        Me.txtTermin = New System.Windows.Forms.TextBox()
        Me.lblTermin = New System.Windows.Forms.Label()
        Me.GrpVerantwortung = New System.Windows.Forms.GroupBox()
        Me.txtVerantwortungISI = New System.Windows.Forms.TextBox()
        Me.lblVerantwortlich = New System.Windows.Forms.Label()
        Me.txtVerantwortlich = New System.Windows.Forms.TextBox()
        Me.lblInBearbeitung = New System.Windows.Forms.Label()
        Me.txtAktuellVerantwortlich = New System.Windows.Forms.TextBox()
        Me.lblVerantwortungIsi = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtHilfsmittel = New System.Windows.Forms.TextBox()
        Me.lblHilfsmittel = New System.Windows.Forms.Label()
        Me.txtBezeichnung = New System.Windows.Forms.TextBox()
        Me.lblBezeichnung = New System.Windows.Forms.Label()
        Me.lblKontrollaktivität = New System.Windows.Forms.Label()
        Me.txtBeschreibung = New System.Windows.Forms.TextBox()
        Me.lblBeschreibung = New System.Windows.Forms.Label()
        Me.lblEreignisse2 = New System.Windows.Forms.Label()
        Me.lblMassnahmen2 = New System.Windows.Forms.Label()
        Me.txtEreignisse = New System.Windows.Forms.TextBox()
        Me.lblEreignisse = New System.Windows.Forms.Label()
        Me.txtMassnahmen = New System.Windows.Forms.TextBox()
        Me.lblMassnahmen1 = New System.Windows.Forms.Label()
        Me.txtPruefgegenstand = New System.Windows.Forms.TextBox()
        Me.lblPruefgegenstand = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DokumenteAllgemein = New ThemenDokumente.Dokumente()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.C1History = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.C1Daten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuPruefschritt.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GrpStatus.SuspendLayout()
        CType(Me.TreeUebersicht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PnlNotiz.SuspendLayout()
        Me.GrpNotiz.SuspendLayout()
        CType(Me.C1Notiz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlVerantwortlichkeitTermin.SuspendLayout()
        Me.GrpTermine.SuspendLayout()
        Me.GrpVerantwortung.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.C1History, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1063, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem, Me.NeuAnmeldenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        '
        'NeuAnmeldenToolStripMenuItem
        '
        Me.NeuAnmeldenToolStripMenuItem.Name = "NeuAnmeldenToolStripMenuItem"
        Me.NeuAnmeldenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NeuAnmeldenToolStripMenuItem.Text = "&Neu anmelden"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripButton1, Me.lblSearchStruktur_Definition, Me.tsTxtSearch, Me.tsBtnSearchStruktur_Definition, Me.tsbtnFilterAufheben, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1063, 25)
        Me.ToolStrip1.TabIndex = 6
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
        Me.TSBtnQuit.ToolTipText = "Anwendung beenden"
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
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'C1Daten
        '
        Me.C1Daten.AllowUpdate = False
        Me.C1Daten.AlternatingRows = True
        Me.C1Daten.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1Daten.ContextMenuStrip = Me.ctxMenuPruefschritt
        Me.C1Daten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Daten.FilterBar = True
        Me.C1Daten.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Daten.Images.Add(CType(resources.GetObject("C1Daten.Images"), System.Drawing.Image))
        Me.C1Daten.Location = New System.Drawing.Point(0, 25)
        Me.C1Daten.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.C1Daten.Name = "C1Daten"
        Me.C1Daten.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Daten.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Daten.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Daten.PrintInfo.PageSettings = CType(resources.GetObject("C1Daten.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Daten.Size = New System.Drawing.Size(839, 177)
        Me.C1Daten.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Daten.TabIndex = 10
        Me.C1Daten.Text = "C1TrueDBGrid1"
        Me.C1Daten.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Silver
        Me.C1Daten.PropBag = resources.GetString("C1Daten.PropBag")
        '
        'ctxMenuPruefschritt
        '
        Me.ctxMenuPruefschritt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnzeigenToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.WeiterleitenToolStripMenuItem, Me.AbschliessenToolStripMenuItem})
        Me.ctxMenuPruefschritt.Name = "ctxMenuPruefschritt"
        Me.ctxMenuPruefschritt.Size = New System.Drawing.Size(143, 92)
        '
        'AnzeigenToolStripMenuItem
        '
        Me.AnzeigenToolStripMenuItem.Name = "AnzeigenToolStripMenuItem"
        Me.AnzeigenToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.AnzeigenToolStripMenuItem.Text = "Anzeigen"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.BearbeitenToolStripMenuItem.Text = "Bearbeiten"
        '
        'WeiterleitenToolStripMenuItem
        '
        Me.WeiterleitenToolStripMenuItem.Name = "WeiterleitenToolStripMenuItem"
        Me.WeiterleitenToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.WeiterleitenToolStripMenuItem.Text = "Weiterleiten"
        '
        'AbschliessenToolStripMenuItem
        '
        Me.AbschliessenToolStripMenuItem.Name = "AbschliessenToolStripMenuItem"
        Me.AbschliessenToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.AbschliessenToolStripMenuItem.Text = "Abschliessen"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1063, 519)
        Me.SplitContainer1.SplitterDistance = 202
        Me.SplitContainer1.TabIndex = 11
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GrpStatus)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.C1Daten)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer2.Size = New System.Drawing.Size(1063, 202)
        Me.SplitContainer2.SplitterDistance = 220
        Me.SplitContainer2.TabIndex = 0
        '
        'GrpStatus
        '
        Me.GrpStatus.Controls.Add(Me.TreeUebersicht)
        Me.GrpStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpStatus.Location = New System.Drawing.Point(0, 0)
        Me.GrpStatus.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GrpStatus.Name = "GrpStatus"
        Me.GrpStatus.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GrpStatus.Size = New System.Drawing.Size(220, 202)
        Me.GrpStatus.TabIndex = 0
        Me.GrpStatus.TabStop = False
        Me.GrpStatus.Text = "Status"
        '
        'TreeUebersicht
        '
        Me.TreeUebersicht.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.TreeUebersicht.AllowDrop = True
        Me.TreeUebersicht.AllowExternalDrop = False
        Me.TreeUebersicht.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.TreeUebersicht.BackgroundStyle.Class = "TreeBorderKey"
        Me.TreeUebersicht.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeUebersicht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeUebersicht.DragDropEnabled = False
        Me.TreeUebersicht.DragDropNodeCopyEnabled = False
        Me.TreeUebersicht.ImageList = Me.ImageList1
        Me.TreeUebersicht.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.TreeUebersicht.Location = New System.Drawing.Point(2, 16)
        Me.TreeUebersicht.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TreeUebersicht.Name = "TreeUebersicht"
        Me.TreeUebersicht.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.TreeUebersicht.NodesConnector = Me.NodeConnector1
        Me.TreeUebersicht.NodeStyle = Me.ElementStyle1
        Me.TreeUebersicht.PathSeparator = ";"
        Me.TreeUebersicht.Size = New System.Drawing.Size(216, 183)
        Me.TreeUebersicht.Styles.Add(Me.ElementStyle1)
        Me.TreeUebersicht.TabIndex = 0
        Me.TreeUebersicht.Text = "AdvTree1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "New-icon.png")
        Me.ImageList1.Images.SetKeyName(1, "progress.png")
        Me.ImageList1.Images.SetKeyName(2, "VeriISI.png")
        Me.ImageList1.Images.SetKeyName(3, "Massnahmen.png")
        Me.ImageList1.Images.SetKeyName(4, "ok.png")
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Text = "Node1"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowDrop = True
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnNeuesFinding, Me.tsbtnPruefschrittbearbeiten, Me.tsbtnFindingDelete, Me.ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(839, 25)
        Me.ToolStrip2.TabIndex = 11
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsbtnNeuesFinding
        '
        Me.tsbtnNeuesFinding.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnNeuesFinding.Image = CType(resources.GetObject("tsbtnNeuesFinding.Image"), System.Drawing.Image)
        Me.tsbtnNeuesFinding.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnNeuesFinding.Name = "tsbtnNeuesFinding"
        Me.tsbtnNeuesFinding.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnNeuesFinding.Text = "Neues Finding erfassen"
        Me.tsbtnNeuesFinding.Visible = False
        '
        'tsbtnPruefschrittbearbeiten
        '
        Me.tsbtnPruefschrittbearbeiten.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPruefschrittbearbeiten.Image = CType(resources.GetObject("tsbtnPruefschrittbearbeiten.Image"), System.Drawing.Image)
        Me.tsbtnPruefschrittbearbeiten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPruefschrittbearbeiten.Name = "tsbtnPruefschrittbearbeiten"
        Me.tsbtnPruefschrittbearbeiten.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnPruefschrittbearbeiten.Text = "Prüfschritt bearbeiten"
        '
        'tsbtnFindingDelete
        '
        Me.tsbtnFindingDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFindingDelete.Image = CType(resources.GetObject("tsbtnFindingDelete.Image"), System.Drawing.Image)
        Me.tsbtnFindingDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFindingDelete.Name = "tsbtnFindingDelete"
        Me.tsbtnFindingDelete.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnFindingDelete.Text = "Finding löschen"
        Me.tsbtnFindingDelete.Visible = False
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Dokument anzeigen"
        Me.ToolStripButton3.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1063, 313)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.PnlNotiz)
        Me.TabPage3.Controls.Add(Me.PnlVerantwortlichkeitTermin)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1055, 287)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Allgemein"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'PnlNotiz
        '
        Me.PnlNotiz.Controls.Add(Me.GrpNotiz)
        Me.PnlNotiz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlNotiz.Location = New System.Drawing.Point(283, 0)
        Me.PnlNotiz.Name = "PnlNotiz"
        Me.PnlNotiz.Size = New System.Drawing.Size(772, 287)
        Me.PnlNotiz.TabIndex = 3
        '
        'GrpNotiz
        '
        Me.GrpNotiz.Controls.Add(Me.txtnotiz)
        Me.GrpNotiz.Controls.Add(Me.C1Notiz)
        Me.GrpNotiz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpNotiz.Location = New System.Drawing.Point(0, 0)
        Me.GrpNotiz.Name = "GrpNotiz"
        Me.GrpNotiz.Size = New System.Drawing.Size(772, 287)
        Me.GrpNotiz.TabIndex = 0
        Me.GrpNotiz.TabStop = False
        Me.GrpNotiz.Text = "Notizen"
        '
        'txtnotiz
        '
        Me.txtnotiz.BackColor = System.Drawing.Color.White
        Me.txtnotiz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtnotiz.Location = New System.Drawing.Point(3, 148)
        Me.txtnotiz.Multiline = True
        Me.txtnotiz.Name = "txtnotiz"
        Me.txtnotiz.ReadOnly = True
        Me.txtnotiz.Size = New System.Drawing.Size(766, 136)
        Me.txtnotiz.TabIndex = 1
        '
        'C1Notiz
        '
        Me.C1Notiz.AllowUpdate = False
        Me.C1Notiz.AlternatingRows = True
        Me.C1Notiz.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1Notiz.ContextMenuStrip = Me.ctxMenuPruefschritt
        Me.C1Notiz.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1Notiz.FilterBar = True
        Me.C1Notiz.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Notiz.Images.Add(CType(resources.GetObject("C1Notiz.Images"), System.Drawing.Image))
        Me.C1Notiz.Location = New System.Drawing.Point(3, 16)
        Me.C1Notiz.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.C1Notiz.Name = "C1Notiz"
        Me.C1Notiz.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Notiz.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Notiz.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Notiz.PrintInfo.PageSettings = CType(resources.GetObject("C1Notiz.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Notiz.Size = New System.Drawing.Size(766, 132)
        Me.C1Notiz.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Notiz.TabIndex = 11
        Me.C1Notiz.Text = "C1TrueDBGrid1"
        Me.C1Notiz.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Silver
        Me.C1Notiz.PropBag = resources.GetString("C1Notiz.PropBag")
        '
        'PnlVerantwortlichkeitTermin
        '
        Me.PnlVerantwortlichkeitTermin.Controls.Add(Me.GrpTermine)
        Me.PnlVerantwortlichkeitTermin.Controls.Add(Me.GrpVerantwortung)
        Me.PnlVerantwortlichkeitTermin.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlVerantwortlichkeitTermin.Location = New System.Drawing.Point(0, 0)
        Me.PnlVerantwortlichkeitTermin.Name = "PnlVerantwortlichkeitTermin"
        Me.PnlVerantwortlichkeitTermin.Size = New System.Drawing.Size(283, 287)
        Me.PnlVerantwortlichkeitTermin.TabIndex = 2
        '
        'GrpTermine
        '
        Me.GrpTermine.Controls.Add(Me.txtMutierer)
        Me.GrpTermine.Controls.Add(Me.txtErstelltam)
        Me.GrpTermine.Controls.Add(Me.lblMutierer)
        Me.GrpTermine.Controls.Add(Me.txtMutiertam)
        Me.GrpTermine.Controls.Add(Me.lblErstelltam)
        Me.GrpTermine.Controls.Add(Me.lblMutiertam)
        Me.GrpTermine.Controls.Add(Me.txtZugewiesen)
        Me.GrpTermine.Controls.Add(Me.lblZugeweisen)
        Me.GrpTermine.Controls.Add(Me.txtTermin)
        Me.GrpTermine.Controls.Add(Me.lblTermin)
        Me.GrpTermine.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrpTermine.Location = New System.Drawing.Point(0, 119)
        Me.GrpTermine.Name = "GrpTermine"
        Me.GrpTermine.Size = New System.Drawing.Size(283, 159)
        Me.GrpTermine.TabIndex = 1
        Me.GrpTermine.TabStop = False
        Me.GrpTermine.Text = "Termine"
        '
        'txtMutierer
        '
        Me.txtMutierer.BackColor = System.Drawing.Color.White
        Me.txtMutierer.Location = New System.Drawing.Point(114, 130)
        Me.txtMutierer.Name = "txtMutierer"
        Me.txtMutierer.ReadOnly = True
        Me.txtMutierer.Size = New System.Drawing.Size(159, 20)
        Me.txtMutierer.TabIndex = 50
        '
        'txtErstelltam
        '
        Me.txtErstelltam.BackColor = System.Drawing.Color.White
        Me.txtErstelltam.Location = New System.Drawing.Point(114, 79)
        Me.txtErstelltam.Name = "txtErstelltam"
        Me.txtErstelltam.ReadOnly = True
        Me.txtErstelltam.Size = New System.Drawing.Size(159, 20)
        Me.txtErstelltam.TabIndex = 48
        '
        'lblMutierer
        '
        Me.lblMutierer.AutoSize = True
        Me.lblMutierer.Location = New System.Drawing.Point(8, 133)
        Me.lblMutierer.Name = "lblMutierer"
        Me.lblMutierer.Size = New System.Drawing.Size(45, 13)
        Me.lblMutierer.TabIndex = 47
        Me.lblMutierer.Text = "Mutierer"
        '
        'txtMutiertam
        '
        Me.txtMutiertam.BackColor = System.Drawing.Color.White
        Me.txtMutiertam.Location = New System.Drawing.Point(114, 105)
        Me.txtMutiertam.Name = "txtMutiertam"
        Me.txtMutiertam.ReadOnly = True
        Me.txtMutiertam.Size = New System.Drawing.Size(159, 20)
        Me.txtMutiertam.TabIndex = 49
        '
        'lblErstelltam
        '
        Me.lblErstelltam.AutoSize = True
        Me.lblErstelltam.Location = New System.Drawing.Point(8, 82)
        Me.lblErstelltam.Name = "lblErstelltam"
        Me.lblErstelltam.Size = New System.Drawing.Size(55, 13)
        Me.lblErstelltam.TabIndex = 45
        Me.lblErstelltam.Text = "Erstellt am"
        '
        'lblMutiertam
        '
        Me.lblMutiertam.AutoSize = True
        Me.lblMutiertam.Location = New System.Drawing.Point(8, 108)
        Me.lblMutiertam.Name = "lblMutiertam"
        Me.lblMutiertam.Size = New System.Drawing.Size(56, 13)
        Me.lblMutiertam.TabIndex = 46
        Me.lblMutiertam.Text = "Mutiert am"
        '
        'txtZugewiesen
        '
        Me.txtZugewiesen.BackColor = System.Drawing.Color.White
        Me.txtZugewiesen.Location = New System.Drawing.Point(114, 49)
        Me.txtZugewiesen.Name = "txtZugewiesen"
        Me.txtZugewiesen.ReadOnly = True
        Me.txtZugewiesen.Size = New System.Drawing.Size(159, 20)
        Me.txtZugewiesen.TabIndex = 8
        '
        'lblZugeweisen
        '
        Me.lblZugeweisen.AutoSize = True
        Me.lblZugeweisen.Location = New System.Drawing.Point(6, 52)
        Me.lblZugeweisen.Name = "lblZugeweisen"
        Me.lblZugeweisen.Size = New System.Drawing.Size(65, 13)
        Me.lblZugeweisen.TabIndex = 7
        Me.lblZugeweisen.Text = "Zugewiesen"
        '
        'txtTermin
        '
        Me.txtTermin.BackColor = System.Drawing.Color.White
        Me.txtTermin.Location = New System.Drawing.Point(114, 23)
        Me.txtTermin.Name = "txtTermin"
        Me.txtTermin.ReadOnly = True
        Me.txtTermin.Size = New System.Drawing.Size(159, 20)
        Me.txtTermin.TabIndex = 6
        '
        'lblTermin
        '
        Me.lblTermin.AutoSize = True
        Me.lblTermin.Location = New System.Drawing.Point(6, 26)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.Size(39, 13)
        Me.lblTermin.TabIndex = 6
        Me.lblTermin.Text = "Termin"
        '
        'GrpVerantwortung
        '
        Me.GrpVerantwortung.Controls.Add(Me.txtVerantwortungISI)
        Me.GrpVerantwortung.Controls.Add(Me.lblVerantwortlich)
        Me.GrpVerantwortung.Controls.Add(Me.txtVerantwortlich)
        Me.GrpVerantwortung.Controls.Add(Me.lblInBearbeitung)
        Me.GrpVerantwortung.Controls.Add(Me.txtAktuellVerantwortlich)
        Me.GrpVerantwortung.Controls.Add(Me.lblVerantwortungIsi)
        Me.GrpVerantwortung.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrpVerantwortung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpVerantwortung.Location = New System.Drawing.Point(0, 0)
        Me.GrpVerantwortung.Name = "GrpVerantwortung"
        Me.GrpVerantwortung.Size = New System.Drawing.Size(283, 119)
        Me.GrpVerantwortung.TabIndex = 0
        Me.GrpVerantwortung.TabStop = False
        Me.GrpVerantwortung.Text = "Verantwortlichkeiten"
        '
        'txtVerantwortungISI
        '
        Me.txtVerantwortungISI.BackColor = System.Drawing.Color.White
        Me.txtVerantwortungISI.Location = New System.Drawing.Point(114, 74)
        Me.txtVerantwortungISI.Name = "txtVerantwortungISI"
        Me.txtVerantwortungISI.ReadOnly = True
        Me.txtVerantwortungISI.Size = New System.Drawing.Size(159, 20)
        Me.txtVerantwortungISI.TabIndex = 5
        '
        'lblVerantwortlich
        '
        Me.lblVerantwortlich.AutoSize = True
        Me.lblVerantwortlich.Location = New System.Drawing.Point(6, 26)
        Me.lblVerantwortlich.Name = "lblVerantwortlich"
        Me.lblVerantwortlich.Size = New System.Drawing.Size(104, 13)
        Me.lblVerantwortlich.TabIndex = 0
        Me.lblVerantwortlich.Text = "Hauptverantwortung"
        '
        'txtVerantwortlich
        '
        Me.txtVerantwortlich.BackColor = System.Drawing.Color.White
        Me.txtVerantwortlich.Location = New System.Drawing.Point(114, 23)
        Me.txtVerantwortlich.Name = "txtVerantwortlich"
        Me.txtVerantwortlich.ReadOnly = True
        Me.txtVerantwortlich.Size = New System.Drawing.Size(159, 20)
        Me.txtVerantwortlich.TabIndex = 3
        '
        'lblInBearbeitung
        '
        Me.lblInBearbeitung.AutoSize = True
        Me.lblInBearbeitung.Location = New System.Drawing.Point(6, 51)
        Me.lblInBearbeitung.Name = "lblInBearbeitung"
        Me.lblInBearbeitung.Size = New System.Drawing.Size(93, 13)
        Me.lblInBearbeitung.TabIndex = 1
        Me.lblInBearbeitung.Text = "In Bearbeitung bei"
        '
        'txtAktuellVerantwortlich
        '
        Me.txtAktuellVerantwortlich.BackColor = System.Drawing.Color.White
        Me.txtAktuellVerantwortlich.Location = New System.Drawing.Point(114, 48)
        Me.txtAktuellVerantwortlich.Name = "txtAktuellVerantwortlich"
        Me.txtAktuellVerantwortlich.ReadOnly = True
        Me.txtAktuellVerantwortlich.Size = New System.Drawing.Size(159, 20)
        Me.txtAktuellVerantwortlich.TabIndex = 4
        '
        'lblVerantwortungIsi
        '
        Me.lblVerantwortungIsi.AutoSize = True
        Me.lblVerantwortungIsi.Location = New System.Drawing.Point(6, 80)
        Me.lblVerantwortungIsi.Name = "lblVerantwortungIsi"
        Me.lblVerantwortungIsi.Size = New System.Drawing.Size(92, 13)
        Me.lblVerantwortungIsi.TabIndex = 2
        Me.lblVerantwortungIsi.Text = "Verantwortung ISI"
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1055, 287)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Resultat"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtHilfsmittel)
        Me.TabPage1.Controls.Add(Me.lblHilfsmittel)
        Me.TabPage1.Controls.Add(Me.txtBezeichnung)
        Me.TabPage1.Controls.Add(Me.lblBezeichnung)
        Me.TabPage1.Controls.Add(Me.lblKontrollaktivität)
        Me.TabPage1.Controls.Add(Me.txtBeschreibung)
        Me.TabPage1.Controls.Add(Me.lblBeschreibung)
        Me.TabPage1.Controls.Add(Me.lblEreignisse2)
        Me.TabPage1.Controls.Add(Me.lblMassnahmen2)
        Me.TabPage1.Controls.Add(Me.txtEreignisse)
        Me.TabPage1.Controls.Add(Me.lblEreignisse)
        Me.TabPage1.Controls.Add(Me.txtMassnahmen)
        Me.TabPage1.Controls.Add(Me.lblMassnahmen1)
        Me.TabPage1.Controls.Add(Me.txtPruefgegenstand)
        Me.TabPage1.Controls.Add(Me.lblPruefgegenstand)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(1055, 287)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Definition für die Massnahme"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtHilfsmittel
        '
        Me.txtHilfsmittel.BackColor = System.Drawing.Color.White
        Me.txtHilfsmittel.Location = New System.Drawing.Point(98, 188)
        Me.txtHilfsmittel.Multiline = True
        Me.txtHilfsmittel.Name = "txtHilfsmittel"
        Me.txtHilfsmittel.ReadOnly = True
        Me.txtHilfsmittel.Size = New System.Drawing.Size(427, 78)
        Me.txtHilfsmittel.TabIndex = 67
        '
        'lblHilfsmittel
        '
        Me.lblHilfsmittel.AutoSize = True
        Me.lblHilfsmittel.Location = New System.Drawing.Point(12, 188)
        Me.lblHilfsmittel.Name = "lblHilfsmittel"
        Me.lblHilfsmittel.Size = New System.Drawing.Size(51, 13)
        Me.lblHilfsmittel.TabIndex = 68
        Me.lblHilfsmittel.Text = "Hilfsmittel"
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.BackColor = System.Drawing.Color.White
        Me.txtBezeichnung.Location = New System.Drawing.Point(98, 9)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.ReadOnly = True
        Me.txtBezeichnung.Size = New System.Drawing.Size(427, 20)
        Me.txtBezeichnung.TabIndex = 54
        '
        'lblBezeichnung
        '
        Me.lblBezeichnung.AutoSize = True
        Me.lblBezeichnung.Location = New System.Drawing.Point(10, 11)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(69, 13)
        Me.lblBezeichnung.TabIndex = 66
        Me.lblBezeichnung.Text = "Bezeichnung"
        '
        'lblKontrollaktivität
        '
        Me.lblKontrollaktivität.AutoSize = True
        Me.lblKontrollaktivität.Location = New System.Drawing.Point(10, 44)
        Me.lblKontrollaktivität.Name = "lblKontrollaktivität"
        Me.lblKontrollaktivität.Size = New System.Drawing.Size(79, 13)
        Me.lblKontrollaktivität.TabIndex = 65
        Me.lblKontrollaktivität.Text = "Kontrollaktivität"
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.BackColor = System.Drawing.Color.White
        Me.txtBeschreibung.Location = New System.Drawing.Point(98, 31)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.ReadOnly = True
        Me.txtBeschreibung.Size = New System.Drawing.Size(427, 70)
        Me.txtBeschreibung.TabIndex = 55
        '
        'lblBeschreibung
        '
        Me.lblBeschreibung.AutoSize = True
        Me.lblBeschreibung.Location = New System.Drawing.Point(10, 31)
        Me.lblBeschreibung.Name = "lblBeschreibung"
        Me.lblBeschreibung.Size = New System.Drawing.Size(72, 13)
        Me.lblBeschreibung.TabIndex = 64
        Me.lblBeschreibung.Text = "Beschreibung"
        '
        'lblEreignisse2
        '
        Me.lblEreignisse2.AutoSize = True
        Me.lblEreignisse2.Location = New System.Drawing.Point(530, 133)
        Me.lblEreignisse2.Name = "lblEreignisse2"
        Me.lblEreignisse2.Size = New System.Drawing.Size(74, 13)
        Me.lblEreignisse2.TabIndex = 63
        Me.lblEreignisse2.Text = "Info / Rapport"
        '
        'lblMassnahmen2
        '
        Me.lblMassnahmen2.AutoSize = True
        Me.lblMassnahmen2.Location = New System.Drawing.Point(528, 21)
        Me.lblMassnahmen2.Name = "lblMassnahmen2"
        Me.lblMassnahmen2.Size = New System.Drawing.Size(83, 13)
        Me.lblMassnahmen2.TabIndex = 62
        Me.lblMassnahmen2.Text = "bei Abweichung"
        '
        'txtEreignisse
        '
        Me.txtEreignisse.BackColor = System.Drawing.Color.White
        Me.txtEreignisse.Location = New System.Drawing.Point(617, 132)
        Me.txtEreignisse.Multiline = True
        Me.txtEreignisse.Name = "txtEreignisse"
        Me.txtEreignisse.ReadOnly = True
        Me.txtEreignisse.Size = New System.Drawing.Size(427, 96)
        Me.txtEreignisse.TabIndex = 58
        '
        'lblEreignisse
        '
        Me.lblEreignisse.AutoSize = True
        Me.lblEreignisse.Location = New System.Drawing.Point(528, 34)
        Me.lblEreignisse.Name = "lblEreignisse"
        Me.lblEreignisse.Size = New System.Drawing.Size(55, 13)
        Me.lblEreignisse.TabIndex = 61
        Me.lblEreignisse.Text = "Ereignisse"
        '
        'txtMassnahmen
        '
        Me.txtMassnahmen.BackColor = System.Drawing.Color.White
        Me.txtMassnahmen.Location = New System.Drawing.Point(617, 5)
        Me.txtMassnahmen.Multiline = True
        Me.txtMassnahmen.Name = "txtMassnahmen"
        Me.txtMassnahmen.ReadOnly = True
        Me.txtMassnahmen.Size = New System.Drawing.Size(427, 96)
        Me.txtMassnahmen.TabIndex = 57
        '
        'lblMassnahmen1
        '
        Me.lblMassnahmen1.AutoSize = True
        Me.lblMassnahmen1.Location = New System.Drawing.Point(527, 8)
        Me.lblMassnahmen1.Name = "lblMassnahmen1"
        Me.lblMassnahmen1.Size = New System.Drawing.Size(70, 13)
        Me.lblMassnahmen1.TabIndex = 60
        Me.lblMassnahmen1.Text = "Massnahmen"
        '
        'txtPruefgegenstand
        '
        Me.txtPruefgegenstand.BackColor = System.Drawing.Color.White
        Me.txtPruefgegenstand.Location = New System.Drawing.Point(98, 106)
        Me.txtPruefgegenstand.Multiline = True
        Me.txtPruefgegenstand.Name = "txtPruefgegenstand"
        Me.txtPruefgegenstand.ReadOnly = True
        Me.txtPruefgegenstand.Size = New System.Drawing.Size(427, 78)
        Me.txtPruefgegenstand.TabIndex = 56
        '
        'lblPruefgegenstand
        '
        Me.lblPruefgegenstand.AutoSize = True
        Me.lblPruefgegenstand.Location = New System.Drawing.Point(12, 106)
        Me.lblPruefgegenstand.Name = "lblPruefgegenstand"
        Me.lblPruefgegenstand.Size = New System.Drawing.Size(82, 13)
        Me.lblPruefgegenstand.TabIndex = 59
        Me.lblPruefgegenstand.Text = "Prüfgegenstand"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(1055, 287)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dokumente"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DokumenteAllgemein)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(1051, 283)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dokumente"
        '
        'DokumenteAllgemein
        '
        Me.DokumenteAllgemein.ConnectionString = Nothing
        Me.DokumenteAllgemein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DokumenteAllgemein.Doktype = 0
        Me.DokumenteAllgemein.Location = New System.Drawing.Point(2, 16)
        Me.DokumenteAllgemein.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DokumenteAllgemein.Mitarbeiternr = 0
        Me.DokumenteAllgemein.Name = "DokumenteAllgemein"
        Me.DokumenteAllgemein.Pruefschrittnr = 0
        Me.DokumenteAllgemein.Size = New System.Drawing.Size(1047, 264)
        Me.DokumenteAllgemein.TabIndex = 0
        Me.DokumenteAllgemein.TempFilePath = Nothing
        Me.DokumenteAllgemein.ThemaNr = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.C1History)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1055, 287)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "History"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'C1History
        '
        Me.C1History.AllowUpdate = False
        Me.C1History.AlternatingRows = True
        Me.C1History.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1History.ContextMenuStrip = Me.ctxMenuPruefschritt
        Me.C1History.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1History.FilterBar = True
        Me.C1History.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1History.Images.Add(CType(resources.GetObject("C1History.Images"), System.Drawing.Image))
        Me.C1History.Location = New System.Drawing.Point(0, 0)
        Me.C1History.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.C1History.Name = "C1History"
        Me.C1History.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1History.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1History.PreviewInfo.ZoomFactor = 75.0R
        Me.C1History.PrintInfo.PageSettings = CType(resources.GetObject("C1History.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1History.Size = New System.Drawing.Size(1055, 287)
        Me.C1History.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1History.TabIndex = 11
        Me.C1History.Text = "C1TrueDBGrid1"
        Me.C1History.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Silver
        Me.C1History.PropBag = resources.GetString("C1History.PropBag")
        '
        'frmMassnahmenuebersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1063, 568)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "frmMassnahmenuebersicht"
        Me.Text = "Massnahmen"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.C1Daten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuPruefschritt.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GrpStatus.ResumeLayout(False)
        CType(Me.TreeUebersicht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PnlNotiz.ResumeLayout(False)
        Me.GrpNotiz.ResumeLayout(False)
        Me.GrpNotiz.PerformLayout()
        CType(Me.C1Notiz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlVerantwortlichkeitTermin.ResumeLayout(False)
        Me.GrpTermine.ResumeLayout(False)
        Me.GrpTermine.PerformLayout()
        Me.GrpVerantwortung.ResumeLayout(False)
        Me.GrpVerantwortung.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        CType(Me.C1History, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuAnmeldenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSearchStruktur_Definition As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsTxtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsBtnSearchStruktur_Definition As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnFilterAufheben As System.Windows.Forms.ToolStripButton
    Friend WithEvents C1Daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TreeUebersicht As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents GrpStatus As GroupBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DokumenteAllgemein As ThemenDokumente.Dokumente
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents txtBezeichnung As TextBox
    Friend WithEvents lblBezeichnung As Label
    Friend WithEvents lblKontrollaktivität As Label
    Friend WithEvents txtBeschreibung As TextBox
    Friend WithEvents lblBeschreibung As Label
    Friend WithEvents lblEreignisse2 As Label
    Friend WithEvents lblMassnahmen2 As Label
    Friend WithEvents txtEreignisse As TextBox
    Friend WithEvents lblEreignisse As Label
    Friend WithEvents txtMassnahmen As TextBox
    Friend WithEvents lblMassnahmen1 As Label
    Friend WithEvents txtPruefgegenstand As TextBox
    Friend WithEvents lblPruefgegenstand As Label
    Friend WithEvents txtHilfsmittel As TextBox
    Friend WithEvents lblHilfsmittel As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GrpTermine As GroupBox
    Friend WithEvents txtZugewiesen As TextBox
    Friend WithEvents lblZugeweisen As Label
    Friend WithEvents txtTermin As TextBox
    Friend WithEvents lblTermin As Label
    Friend WithEvents GrpVerantwortung As GroupBox
    Friend WithEvents txtVerantwortungISI As TextBox
    Friend WithEvents lblVerantwortlich As Label
    Friend WithEvents txtVerantwortlich As TextBox
    Friend WithEvents lblInBearbeitung As Label
    Friend WithEvents txtAktuellVerantwortlich As TextBox
    Friend WithEvents lblVerantwortungIsi As Label
    Friend WithEvents PnlVerantwortlichkeitTermin As Panel
    Friend WithEvents txtMutierer As TextBox
    Friend WithEvents txtErstelltam As TextBox
    Friend WithEvents lblMutierer As Label
    Friend WithEvents txtMutiertam As TextBox
    Friend WithEvents lblErstelltam As Label
    Friend WithEvents lblMutiertam As Label
    Friend WithEvents PnlNotiz As Panel
    Friend WithEvents GrpNotiz As GroupBox
    Friend WithEvents txtnotiz As TextBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents ctxMenuPruefschritt As ContextMenuStrip
    Friend WithEvents BearbeitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WeiterleitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AbschliessenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents C1Notiz As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents C1History As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents tsbtnNeuesFinding As ToolStripButton
    Friend WithEvents tsbtnPruefschrittbearbeiten As ToolStripButton
    Friend WithEvents tsbtnFindingDelete As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents AnzeigenToolStripMenuItem As ToolStripMenuItem
End Class
