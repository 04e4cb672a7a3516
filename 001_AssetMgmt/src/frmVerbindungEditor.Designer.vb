<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerbindungEditor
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
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerbindungEditor))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSave = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GrpBoxLeft = New System.Windows.Forms.GroupBox()
        Me.C1DatenLeft = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GrpBoxRight = New System.Windows.Forms.GroupBox()
        Me.C1DatenRight = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnFocusRight = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnFocusLeft = New System.Windows.Forms.Button()
        Me.BtnVerbinden = New System.Windows.Forms.Button()
        Me.GrpBoxBottom = New System.Windows.Forms.GroupBox()
        Me.C1DatenBottom = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GrpBoxLeft.SuspendLayout()
        CType(Me.C1DatenLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxRight.SuspendLayout()
        CType(Me.C1DatenRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GrpBoxBottom.SuspendLayout()
        CType(Me.C1DatenBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.TSBtnSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(953, 25)
        Me.ToolStrip1.TabIndex = 3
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
        'TSBtnSave
        '
        Me.TSBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSave.Image = CType(resources.GetObject("TSBtnSave.Image"), System.Drawing.Image)
        Me.TSBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSave.Name = "TSBtnSave"
        Me.TSBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSave.Text = "ToolStripButton1"
        Me.TSBtnSave.ToolTipText = "Daten speichern"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(953, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GrpBoxBottom)
        Me.SplitContainer1.Size = New System.Drawing.Size(953, 466)
        Me.SplitContainer1.SplitterDistance = 276
        Me.SplitContainer1.TabIndex = 4
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GrpBoxLeft)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GrpBoxRight)
        Me.SplitContainer2.Size = New System.Drawing.Size(953, 243)
        Me.SplitContainer2.SplitterDistance = 467
        Me.SplitContainer2.TabIndex = 1
        '
        'GrpBoxLeft
        '
        Me.GrpBoxLeft.Controls.Add(Me.C1DatenLeft)
        Me.GrpBoxLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxLeft.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxLeft.Name = "GrpBoxLeft"
        Me.GrpBoxLeft.Size = New System.Drawing.Size(467, 243)
        Me.GrpBoxLeft.TabIndex = 0
        Me.GrpBoxLeft.TabStop = False
        Me.GrpBoxLeft.Text = "GroupBox1"
        '
        'C1DatenLeft
        '
        Me.C1DatenLeft.AlternatingRows = True
        Me.C1DatenLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DatenLeft.FilterBar = True
        Me.C1DatenLeft.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1DatenLeft.Images.Add(CType(resources.GetObject("C1DatenLeft.Images"), System.Drawing.Image))
        Me.C1DatenLeft.Location = New System.Drawing.Point(3, 16)
        Me.C1DatenLeft.Name = "C1DatenLeft"
        Me.C1DatenLeft.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1DatenLeft.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1DatenLeft.PreviewInfo.ZoomFactor = 75.0R
        Me.C1DatenLeft.PrintInfo.PageSettings = CType(resources.GetObject("C1DatenLeft.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1DatenLeft.Size = New System.Drawing.Size(461, 224)
        Me.C1DatenLeft.TabIndex = 4
        Me.C1DatenLeft.Text = "C1TrueDBGrid1"
        Me.C1DatenLeft.PropBag = resources.GetString("C1DatenLeft.PropBag")
        '
        'GrpBoxRight
        '
        Me.GrpBoxRight.Controls.Add(Me.C1DatenRight)
        Me.GrpBoxRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxRight.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxRight.Name = "GrpBoxRight"
        Me.GrpBoxRight.Size = New System.Drawing.Size(482, 243)
        Me.GrpBoxRight.TabIndex = 1
        Me.GrpBoxRight.TabStop = False
        Me.GrpBoxRight.Text = "GroupBox1"
        '
        'C1DatenRight
        '
        Me.C1DatenRight.AlternatingRows = True
        Me.C1DatenRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DatenRight.FilterBar = True
        Me.C1DatenRight.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1DatenRight.Images.Add(CType(resources.GetObject("C1DatenRight.Images"), System.Drawing.Image))
        Me.C1DatenRight.Location = New System.Drawing.Point(3, 16)
        Me.C1DatenRight.Name = "C1DatenRight"
        Me.C1DatenRight.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1DatenRight.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1DatenRight.PreviewInfo.ZoomFactor = 75.0R
        Me.C1DatenRight.PrintInfo.PageSettings = CType(resources.GetObject("C1DatenRight.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1DatenRight.Size = New System.Drawing.Size(476, 224)
        Me.C1DatenRight.TabIndex = 4
        Me.C1DatenRight.Text = "C1TrueDBGrid1"
        Me.C1DatenRight.PropBag = resources.GetString("C1DatenRight.PropBag")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnFocusRight)
        Me.Panel1.Controls.Add(Me.BtnFocusLeft)
        Me.Panel1.Controls.Add(Me.BtnVerbinden)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 243)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(953, 33)
        Me.Panel1.TabIndex = 0
        '
        'BtnFocusRight
        '
        Me.BtnFocusRight.ImageIndex = 2
        Me.BtnFocusRight.ImageList = Me.ImageList1
        Me.BtnFocusRight.Location = New System.Drawing.Point(920, 3)
        Me.BtnFocusRight.Name = "BtnFocusRight"
        Me.BtnFocusRight.Size = New System.Drawing.Size(30, 23)
        Me.BtnFocusRight.TabIndex = 2
        Me.BtnFocusRight.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Kette3.ico")
        Me.ImageList1.Images.SetKeyName(1, "Haken1.ico")
        Me.ImageList1.Images.SetKeyName(2, "Haken2.ico")
        '
        'BtnFocusLeft
        '
        Me.BtnFocusLeft.ImageIndex = 1
        Me.BtnFocusLeft.ImageList = Me.ImageList1
        Me.BtnFocusLeft.Location = New System.Drawing.Point(6, 4)
        Me.BtnFocusLeft.Name = "BtnFocusLeft"
        Me.BtnFocusLeft.Size = New System.Drawing.Size(30, 23)
        Me.BtnFocusLeft.TabIndex = 1
        Me.BtnFocusLeft.UseVisualStyleBackColor = True
        '
        'BtnVerbinden
        '
        Me.BtnVerbinden.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnVerbinden.ImageIndex = 0
        Me.BtnVerbinden.ImageList = Me.ImageList1
        Me.BtnVerbinden.Location = New System.Drawing.Point(430, 4)
        Me.BtnVerbinden.Name = "BtnVerbinden"
        Me.BtnVerbinden.Size = New System.Drawing.Size(84, 23)
        Me.BtnVerbinden.TabIndex = 0
        Me.BtnVerbinden.Text = "Verbinden"
        Me.BtnVerbinden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnVerbinden.UseVisualStyleBackColor = True
        '
        'GrpBoxBottom
        '
        Me.GrpBoxBottom.Controls.Add(Me.C1DatenBottom)
        Me.GrpBoxBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxBottom.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxBottom.Name = "GrpBoxBottom"
        Me.GrpBoxBottom.Size = New System.Drawing.Size(953, 186)
        Me.GrpBoxBottom.TabIndex = 2
        Me.GrpBoxBottom.TabStop = False
        Me.GrpBoxBottom.Text = "GroupBox1"
        '
        'C1DatenBottom
        '
        Me.C1DatenBottom.AlternatingRows = True
        Me.C1DatenBottom.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1DatenBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DatenBottom.FilterBar = True
        Me.C1DatenBottom.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1DatenBottom.Images.Add(CType(resources.GetObject("C1DatenBottom.Images"), System.Drawing.Image))
        Me.C1DatenBottom.Location = New System.Drawing.Point(3, 16)
        Me.C1DatenBottom.Name = "C1DatenBottom"
        Me.C1DatenBottom.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1DatenBottom.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1DatenBottom.PreviewInfo.ZoomFactor = 75.0R
        Me.C1DatenBottom.PrintInfo.PageSettings = CType(resources.GetObject("C1DatenBottom.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1DatenBottom.Size = New System.Drawing.Size(947, 167)
        Me.C1DatenBottom.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1DatenBottom.TabIndex = 4
        Me.C1DatenBottom.Text = "C1TrueDBGrid1"
        Me.C1DatenBottom.PropBag = resources.GetString("C1DatenBottom.PropBag")
        '
        'frmVerbindungEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 515)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVerbindungEditor"
        Me.Text = "VerbindungEditor"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GrpBoxLeft.ResumeLayout(False)
        CType(Me.C1DatenLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxRight.ResumeLayout(False)
        CType(Me.C1DatenRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GrpBoxBottom.ResumeLayout(False)
        CType(Me.C1DatenBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GrpBoxLeft As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRight As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxBottom As System.Windows.Forms.GroupBox
    Friend WithEvents BtnVerbinden As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnFocusRight As System.Windows.Forms.Button
    Friend WithEvents BtnFocusLeft As System.Windows.Forms.Button
    Friend WithEvents TSBtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents C1DatenLeft As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents C1DatenRight As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents C1DatenBottom As C1.Win.C1TrueDBGrid.C1TrueDBGrid

End Class
