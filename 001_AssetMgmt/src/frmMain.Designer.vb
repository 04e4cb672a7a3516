<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuAnmeldenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorgabenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrüfplanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrüfschrittToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssessmentsIsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MassnahmenPlanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MassnahmenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StammdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FINMADefinitionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemAdministrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObjektListerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemoAssessmentGenerierungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemoMailGenerierungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErinnerungsmailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuswertungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnPruefschritt = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnAssessmentuebersicht = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.VorgabenToolStripMenuItem, Me.PrüfplanToolStripMenuItem, Me.PrüfschrittToolStripMenuItem, Me.AssessmentsIsiToolStripMenuItem, Me.MassnahmenPlanToolStripMenuItem, Me.MassnahmenToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.StammdatenToolStripMenuItem, Me.AuswertungenToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(990, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        'DateiToolStripMenuItem
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem, Me.NeuAnmeldenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        'BeendenToolStripMenuItem
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        'NeuAnmeldenToolStripMenuItem
        Me.NeuAnmeldenToolStripMenuItem.Name = "NeuAnmeldenToolStripMenuItem"
        Me.NeuAnmeldenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NeuAnmeldenToolStripMenuItem.Text = "&Neu anmelden"
        'VorgabenToolStripMenuItem
        Me.VorgabenToolStripMenuItem.Name = "VorgabenToolStripMenuItem"
        Me.VorgabenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.VorgabenToolStripMenuItem.Text = "Vorgaben"
        'PrüfplanToolStripMenuItem
        Me.PrüfplanToolStripMenuItem.Name = "PrüfplanToolStripMenuItem"
        Me.PrüfplanToolStripMenuItem.Size = New System.Drawing.Size(109, 20)
        Me.PrüfplanToolStripMenuItem.Text = "Assessment-Plan"
        'PrüfschrittToolStripMenuItem
        Me.PrüfschrittToolStripMenuItem.Name = "PrüfschrittToolStripMenuItem"
        Me.PrüfschrittToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.PrüfschrittToolStripMenuItem.Text = "Assessment"
        'AssessmentsIsiToolStripMenuItem
        Me.AssessmentsIsiToolStripMenuItem.Name = "AssessmentsIsiToolStripMenuItem"
        Me.AssessmentsIsiToolStripMenuItem.Size = New System.Drawing.Size(136, 20)
        Me.AssessmentsIsiToolStripMenuItem.Text = "Assessment-Übersicht"
        'MassnahmenPlanToolStripMenuItem
        Me.MassnahmenPlanToolStripMenuItem.Name = "MassnahmenPlanToolStripMenuItem"
        Me.MassnahmenPlanToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.MassnahmenPlanToolStripMenuItem.Text = "Kontrollplan"
        'MassnahmenToolStripMenuItem
        Me.MassnahmenToolStripMenuItem.Name = "MassnahmenToolStripMenuItem"
        Me.MassnahmenToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.MassnahmenToolStripMenuItem.Text = "Kontrolle"
        'StammdatenToolStripMenuItem
        Me.StammdatenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FINMADefinitionenToolStripMenuItem})
        Me.StammdatenToolStripMenuItem.Name = "StammdatenToolStripMenuItem"
        Me.StammdatenToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.StammdatenToolStripMenuItem.Text = "Stammdaten"
        'FINMADefinitionenToolStripMenuItem
        Me.FINMADefinitionenToolStripMenuItem.Name = "FINMADefinitionenToolStripMenuItem"
        Me.FINMADefinitionenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FINMADefinitionenToolStripMenuItem.Text = "FINMA-Definitionen"
        'ExtrasToolStripMenuItem
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemAdministrationToolStripMenuItem, Me.ObjektListerToolStripMenuItem, Me.DemoAssessmentGenerierungToolStripMenuItem, Me.DemoMailGenerierungToolStripMenuItem, Me.ErinnerungsmailsToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ExtrasToolStripMenuItem.Text = "&Extras"
        'SystemAdministrationToolStripMenuItem
        Me.SystemAdministrationToolStripMenuItem.Name = "SystemAdministrationToolStripMenuItem"
        Me.SystemAdministrationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.SystemAdministrationToolStripMenuItem.Text = "&System-Administration"
        'ObjektListerToolStripMenuItem
        Me.ObjektListerToolStripMenuItem.Name = "ObjektListerToolStripMenuItem"
        Me.ObjektListerToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ObjektListerToolStripMenuItem.Text = "Objekt-Lister"
        'DemoAssessmentGenerierungToolStripMenuItem
        Me.DemoAssessmentGenerierungToolStripMenuItem.Name = "DemoAssessmentGenerierungToolStripMenuItem"
        Me.DemoAssessmentGenerierungToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DemoAssessmentGenerierungToolStripMenuItem.Text = "Demo Assessment-Generierung"
        'DemoMailGenerierungToolStripMenuItem
        Me.DemoMailGenerierungToolStripMenuItem.Name = "DemoMailGenerierungToolStripMenuItem"
        Me.DemoMailGenerierungToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DemoMailGenerierungToolStripMenuItem.Text = "Demo Mail-Generierung"
        'ErinnerungsmailsToolStripMenuItem
        Me.ErinnerungsmailsToolStripMenuItem.Name = "ErinnerungsmailsToolStripMenuItem"
        Me.ErinnerungsmailsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ErinnerungsmailsToolStripMenuItem.Text = "Erinnerungsmails"
        'AuswertungenToolStripMenuItem
        Me.AuswertungenToolStripMenuItem.Name = "AuswertungenToolStripMenuItem"
        Me.AuswertungenToolStripMenuItem.Size = New System.Drawing.Size(96, 20)
        Me.AuswertungenToolStripMenuItem.Text = "&Auswertungen"
        'ToolStrip1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.TSBtnPruefschritt, Me.TSBtnAssessmentuebersicht})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(990, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        'TSBtnQuit
        Me.TSBtnQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnQuit.Image = CType(resources.GetObject("TSBtnQuit.Image"), System.Drawing.Image)
        Me.TSBtnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnQuit.Name = "TSBtnQuit"
        Me.TSBtnQuit.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnQuit.Text = "ToolStripButton1"
        Me.TSBtnQuit.ToolTipText = "Anwendung beenden"
        'TSBtnPruefschritt
        Me.TSBtnPruefschritt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnPruefschritt.Image = CType(resources.GetObject("TSBtnPruefschritt.Image"), System.Drawing.Image)
        Me.TSBtnPruefschritt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnPruefschritt.Name = "TSBtnPruefschritt"
        Me.TSBtnPruefschritt.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnPruefschritt.Text = "Assessment"
        'TSBtnAssessmentuebersicht
        Me.TSBtnAssessmentuebersicht.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnAssessmentuebersicht.Image = CType(resources.GetObject("TSBtnAssessmentuebersicht.Image"), System.Drawing.Image)
        Me.TSBtnAssessmentuebersicht.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnAssessmentuebersicht.Name = "TSBtnAssessmentuebersicht"
        Me.TSBtnAssessmentuebersicht.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnAssessmentuebersicht.Text = "Assessment-Übersicht"
        Me.TSBtnAssessmentuebersicht.ToolTipText = "Assessment-Übersicht"
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "No Title #6.png")
        Me.ImageList1.Images.SetKeyName(1, "Abort.png")
        Me.ImageList1.Images.SetKeyName(2, "Stop.png")
        Me.ImageList1.Images.SetKeyName(3, "OK1.png")
        'frmMain
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(990, 518)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.Text = "Assessment-Management QUAVAREL"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuswertungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemAdministrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnPruefschritt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnAssessmentuebersicht As System.Windows.Forms.ToolStripButton
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuAnmeldenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjektListerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StammdatenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FINMADefinitionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrüfplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VorgabenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrüfschrittToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MassnahmenPlanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MassnahmenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssessmentsIsiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DemoAssessmentGenerierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErinnerungsmailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DemoMailGenerierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
