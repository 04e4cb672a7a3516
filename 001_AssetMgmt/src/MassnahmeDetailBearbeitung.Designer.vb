<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MassnahmeDetailBearbeitung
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassnahmeDetailBearbeitung))
      Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
      Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.NeuAnmeldenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
      Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
      Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
      Me.TSBtnSave = New System.Windows.Forms.ToolStripButton()
      Me.GrpResultate = New System.Windows.Forms.GroupBox()
      Me.GrpBeschreibung = New System.Windows.Forms.GroupBox()
      Me.txtBeschreibung = New System.Windows.Forms.TextBox()
      Me.GrpStatus = New System.Windows.Forms.GroupBox()
      Me.btnPruefungabgeschlossen = New System.Windows.Forms.Button()
      Me.cbboxStatus = New System.Windows.Forms.ComboBox()
      Me.GrpDokumente = New System.Windows.Forms.GroupBox()
      Me.DokumenteAllgemein = New ThemenDokumente.Dokumente()
      Me.MenuStrip1.SuspendLayout()
      Me.ToolStrip1.SuspendLayout()
      Me.GrpResultate.SuspendLayout()
      Me.GrpBeschreibung.SuspendLayout()
      Me.GrpStatus.SuspendLayout()
      Me.GrpDokumente.SuspendLayout()
      Me.SuspendLayout()
      '
      'MenuStrip1
      '
      Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
      Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
      Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
      Me.MenuStrip1.Name = "MenuStrip1"
      Me.MenuStrip1.Size = New System.Drawing.Size(724, 24)
      Me.MenuStrip1.TabIndex = 9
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
      Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.TSBtnSave})
      Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
      Me.ToolStrip1.Name = "ToolStrip1"
      Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
      Me.ToolStrip1.Size = New System.Drawing.Size(724, 25)
      Me.ToolStrip1.TabIndex = 10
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
      'TSBtnSave
      '
      Me.TSBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
      Me.TSBtnSave.Image = CType(resources.GetObject("TSBtnSave.Image"), System.Drawing.Image)
      Me.TSBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
      Me.TSBtnSave.Name = "TSBtnSave"
      Me.TSBtnSave.Size = New System.Drawing.Size(23, 22)
      Me.TSBtnSave.Text = "Speichern"
      '
      'GrpResultate
      '
      Me.GrpResultate.Controls.Add(Me.GrpBeschreibung)
      Me.GrpResultate.Controls.Add(Me.GrpStatus)
      Me.GrpResultate.Dock = System.Windows.Forms.DockStyle.Left
      Me.GrpResultate.Location = New System.Drawing.Point(0, 49)
      Me.GrpResultate.Name = "GrpResultate"
      Me.GrpResultate.Size = New System.Drawing.Size(374, 435)
      Me.GrpResultate.TabIndex = 11
      Me.GrpResultate.TabStop = False
      Me.GrpResultate.Text = "Resultat der Prüfung"
      '
      'GrpBeschreibung
      '
      Me.GrpBeschreibung.Controls.Add(Me.txtBeschreibung)
      Me.GrpBeschreibung.Dock = System.Windows.Forms.DockStyle.Fill
      Me.GrpBeschreibung.Location = New System.Drawing.Point(3, 61)
      Me.GrpBeschreibung.Name = "GrpBeschreibung"
      Me.GrpBeschreibung.Size = New System.Drawing.Size(368, 371)
      Me.GrpBeschreibung.TabIndex = 1
      Me.GrpBeschreibung.TabStop = False
      Me.GrpBeschreibung.Text = "Beschreibung"
      '
      'txtBeschreibung
      '
      Me.txtBeschreibung.Dock = System.Windows.Forms.DockStyle.Fill
      Me.txtBeschreibung.Location = New System.Drawing.Point(3, 16)
      Me.txtBeschreibung.Multiline = True
      Me.txtBeschreibung.Name = "txtBeschreibung"
      Me.txtBeschreibung.Size = New System.Drawing.Size(362, 352)
      Me.txtBeschreibung.TabIndex = 3
      '
      'GrpStatus
      '
      Me.GrpStatus.Controls.Add(Me.btnPruefungabgeschlossen)
      Me.GrpStatus.Controls.Add(Me.cbboxStatus)
      Me.GrpStatus.Dock = System.Windows.Forms.DockStyle.Top
      Me.GrpStatus.Location = New System.Drawing.Point(3, 16)
      Me.GrpStatus.Name = "GrpStatus"
      Me.GrpStatus.Size = New System.Drawing.Size(368, 45)
      Me.GrpStatus.TabIndex = 3
      Me.GrpStatus.TabStop = False
      Me.GrpStatus.Text = "Status"
      '
      'btnPruefungabgeschlossen
      '
      Me.btnPruefungabgeschlossen.Location = New System.Drawing.Point(9, 14)
      Me.btnPruefungabgeschlossen.Name = "btnPruefungabgeschlossen"
      Me.btnPruefungabgeschlossen.Size = New System.Drawing.Size(157, 23)
      Me.btnPruefungabgeschlossen.TabIndex = 1
      Me.btnPruefungabgeschlossen.Text = "Prüfung abgeschlossen"
      Me.btnPruefungabgeschlossen.UseVisualStyleBackColor = True
      '
      'cbboxStatus
      '
      Me.cbboxStatus.FormattingEnabled = True
      Me.cbboxStatus.Location = New System.Drawing.Point(10, 16)
      Me.cbboxStatus.Name = "cbboxStatus"
      Me.cbboxStatus.Size = New System.Drawing.Size(94, 21)
      Me.cbboxStatus.TabIndex = 0
      Me.cbboxStatus.Visible = False
      '
      'GrpDokumente
      '
      Me.GrpDokumente.Controls.Add(Me.DokumenteAllgemein)
      Me.GrpDokumente.Dock = System.Windows.Forms.DockStyle.Fill
      Me.GrpDokumente.Location = New System.Drawing.Point(374, 49)
      Me.GrpDokumente.Name = "GrpDokumente"
      Me.GrpDokumente.Size = New System.Drawing.Size(350, 435)
      Me.GrpDokumente.TabIndex = 12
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
      Me.DokumenteAllgemein.Size = New System.Drawing.Size(344, 416)
      Me.DokumenteAllgemein.TabIndex = 33
      Me.DokumenteAllgemein.TempFilePath = Nothing
      Me.DokumenteAllgemein.ThemaNr = 0
      '
      'MassnahmeDetailBearbeitung
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(724, 484)
      Me.Controls.Add(Me.GrpDokumente)
      Me.Controls.Add(Me.GrpResultate)
      Me.Controls.Add(Me.ToolStrip1)
      Me.Controls.Add(Me.MenuStrip1)
      Me.Name = "MassnahmeDetailBearbeitung"
      Me.Text = "MassnahmeDetailBearbeitung"
      Me.MenuStrip1.ResumeLayout(False)
      Me.MenuStrip1.PerformLayout()
      Me.ToolStrip1.ResumeLayout(False)
      Me.ToolStrip1.PerformLayout()
      Me.GrpResultate.ResumeLayout(False)
      Me.GrpBeschreibung.ResumeLayout(False)
      Me.GrpBeschreibung.PerformLayout()
      Me.GrpStatus.ResumeLayout(False)
      Me.GrpDokumente.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
   Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents NeuAnmeldenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
   Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
   Friend WithEvents TSBtnSave As System.Windows.Forms.ToolStripButton
   Friend WithEvents GrpResultate As System.Windows.Forms.GroupBox
   Friend WithEvents GrpBeschreibung As System.Windows.Forms.GroupBox
   Friend WithEvents txtBeschreibung As System.Windows.Forms.TextBox
   Friend WithEvents GrpStatus As System.Windows.Forms.GroupBox
   Friend WithEvents btnPruefungabgeschlossen As System.Windows.Forms.Button
   Friend WithEvents cbboxStatus As System.Windows.Forms.ComboBox
   Friend WithEvents GrpDokumente As System.Windows.Forms.GroupBox
   Friend WithEvents DokumenteAllgemein As ThemenDokumente.Dokumente
End Class
