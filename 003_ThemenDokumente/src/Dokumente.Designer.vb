<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dokumente
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dokumente))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ImageListeDocIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.C1Dokumente = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeuesDokumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentInformationenBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentanzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListPruefschritt = New System.Windows.Forms.ImageList(Me.components)
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.C1Dokumente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton4, Me.ToolStripButton2, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(625, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Neues Dokument"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "Dokumentinformationen bearbeiten"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Dokument löschen"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Dokument anzeigen"
        '
        'ImageListeDocIcon
        '
        Me.ImageListeDocIcon.ImageStream = CType(resources.GetObject("ImageListeDocIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListeDocIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListeDocIcon.Images.SetKeyName(0, "PDF.ico")
        Me.ImageListeDocIcon.Images.SetKeyName(1, "Microsoft-Office-Word-icon.png")
        Me.ImageListeDocIcon.Images.SetKeyName(2, "Microsoft-Office-Excel-icon.png")
        Me.ImageListeDocIcon.Images.SetKeyName(3, "MS-Office-2003-PowerPoint-icon.png")
        Me.ImageListeDocIcon.Images.SetKeyName(4, "Network-icon.png")
        Me.ImageListeDocIcon.Images.SetKeyName(5, "Mail.ico")
        Me.ImageListeDocIcon.Images.SetKeyName(6, "Document-Blank-icon.png")
        Me.ImageListeDocIcon.Images.SetKeyName(7, "photos-icon.png")
        '
        'C1Dokumente
        '
        Me.C1Dokumente.AllowDrop = True
        Me.C1Dokumente.AlternatingRows = True
        Me.C1Dokumente.ContextMenuStrip = Me.ContextMenuStrip1
        Me.C1Dokumente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Dokumente.FetchRowStyles = True
        Me.C1Dokumente.FilterBar = True
        Me.C1Dokumente.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Dokumente.Images.Add(CType(resources.GetObject("C1Dokumente.Images"), System.Drawing.Image))
        Me.C1Dokumente.Location = New System.Drawing.Point(0, 25)
        Me.C1Dokumente.Name = "C1Dokumente"
        Me.C1Dokumente.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Dokumente.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Dokumente.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Dokumente.PrintInfo.PageSettings = CType(resources.GetObject("C1Dokumente.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Dokumente.Size = New System.Drawing.Size(625, 294)
        Me.C1Dokumente.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Dokumente.TabIndex = 9
        Me.C1Dokumente.Text = "C1TrueDBGrid1"
        Me.C1Dokumente.PropBag = resources.GetString("C1Dokumente.PropBag")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuesDokumentToolStripMenuItem, Me.DokumentInformationenBearbeitenToolStripMenuItem, Me.DokumentLöschenToolStripMenuItem, Me.DokumentanzeigenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(279, 124)
        '
        'NeuesDokumentToolStripMenuItem
        '
        Me.NeuesDokumentToolStripMenuItem.Image = CType(resources.GetObject("NeuesDokumentToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NeuesDokumentToolStripMenuItem.Name = "NeuesDokumentToolStripMenuItem"
        Me.NeuesDokumentToolStripMenuItem.Size = New System.Drawing.Size(278, 30)
        Me.NeuesDokumentToolStripMenuItem.Text = "&Neues Dokument"
        '
        'DokumentInformationenBearbeitenToolStripMenuItem
        '
        Me.DokumentInformationenBearbeitenToolStripMenuItem.Image = CType(resources.GetObject("DokumentInformationenBearbeitenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DokumentInformationenBearbeitenToolStripMenuItem.Name = "DokumentInformationenBearbeitenToolStripMenuItem"
        Me.DokumentInformationenBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(278, 30)
        Me.DokumentInformationenBearbeitenToolStripMenuItem.Text = "Dokument-Informationen bearbeiten"
        '
        'DokumentLöschenToolStripMenuItem
        '
        Me.DokumentLöschenToolStripMenuItem.Image = CType(resources.GetObject("DokumentLöschenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DokumentLöschenToolStripMenuItem.Name = "DokumentLöschenToolStripMenuItem"
        Me.DokumentLöschenToolStripMenuItem.Size = New System.Drawing.Size(278, 30)
        Me.DokumentLöschenToolStripMenuItem.Text = "Dokument löschen"
        '
        'DokumentanzeigenToolStripMenuItem
        '
        Me.DokumentanzeigenToolStripMenuItem.Image = CType(resources.GetObject("DokumentanzeigenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DokumentanzeigenToolStripMenuItem.Name = "DokumentanzeigenToolStripMenuItem"
        Me.DokumentanzeigenToolStripMenuItem.Size = New System.Drawing.Size(278, 30)
        Me.DokumentanzeigenToolStripMenuItem.Text = "Dokument &anzeigen"
        '
        'ImageListPruefschritt
        '
        Me.ImageListPruefschritt.ImageStream = CType(resources.GetObject("ImageListPruefschritt.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPruefschritt.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPruefschritt.Images.SetKeyName(0, "Vorgabe_Dokumente.png")
        Me.ImageListPruefschritt.Images.SetKeyName(1, "Definition_Dokument.png")
        Me.ImageListPruefschritt.Images.SetKeyName(2, "Pruefplan_Dokument.png")
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
        '
        'Dokumente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.C1Dokumente)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Dokumente"
        Me.Size = New System.Drawing.Size(625, 319)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.C1Dokumente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageListeDocIcon As System.Windows.Forms.ImageList
    Friend WithEvents C1Dokumente As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NeuesDokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentInformationenBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentanzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListPruefschritt As System.Windows.Forms.ImageList
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder

End Class
