<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVorgabeDefinition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVorgabeDefinition))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.lblDefinitioin = New System.Windows.Forms.Label()
        Me.lblBemerkung = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtGueltigbis = New System.Windows.Forms.DateTimePicker()
        Me.txtDefinition = New System.Windows.Forms.TextBox()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.btnAbbruch = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cbaktiv = New System.Windows.Forms.CheckBox()
        Me.lblAktiv = New System.Windows.Forms.Label()
        Me.lblBezeichnung = New System.Windows.Forms.Label()
        Me.txtBezeichnung = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(709, 25)
        Me.ToolStrip1.TabIndex = 7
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
        'lblDefinitioin
        '
        Me.lblDefinitioin.AutoSize = True
        Me.lblDefinitioin.Location = New System.Drawing.Point(13, 71)
        Me.lblDefinitioin.Name = "lblDefinitioin"
        Me.lblDefinitioin.Size = New System.Drawing.Size(51, 13)
        Me.lblDefinitioin.TabIndex = 18
        Me.lblDefinitioin.Text = "Definition"
        '
        'lblBemerkung
        '
        Me.lblBemerkung.AutoSize = True
        Me.lblBemerkung.Location = New System.Drawing.Point(13, 176)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(61, 13)
        Me.lblBemerkung.TabIndex = 19
        Me.lblBemerkung.Text = "Bemerkung"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 277)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Gültig bis"
        '
        'dtGueltigbis
        '
        Me.dtGueltigbis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigbis.Location = New System.Drawing.Point(83, 277)
        Me.dtGueltigbis.Name = "dtGueltigbis"
        Me.dtGueltigbis.Size = New System.Drawing.Size(100, 20)
        Me.dtGueltigbis.TabIndex = 3
        '
        'txtDefinition
        '
        Me.txtDefinition.Location = New System.Drawing.Point(83, 68)
        Me.txtDefinition.Multiline = True
        Me.txtDefinition.Name = "txtDefinition"
        Me.txtDefinition.Size = New System.Drawing.Size(605, 97)
        Me.txtDefinition.TabIndex = 1
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Location = New System.Drawing.Point(83, 176)
        Me.txtBemerkung.Multiline = True
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(605, 97)
        Me.txtBemerkung.TabIndex = 2
        '
        'btnAbbruch
        '
        Me.btnAbbruch.Location = New System.Drawing.Point(616, 335)
        Me.btnAbbruch.Name = "btnAbbruch"
        Me.btnAbbruch.Size = New System.Drawing.Size(75, 23)
        Me.btnAbbruch.TabIndex = 6
        Me.btnAbbruch.Text = "Abbruch"
        Me.btnAbbruch.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(16, 335)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Speichern"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cbaktiv
        '
        Me.cbaktiv.AutoSize = True
        Me.cbaktiv.Location = New System.Drawing.Point(83, 303)
        Me.cbaktiv.Name = "cbaktiv"
        Me.cbaktiv.Size = New System.Drawing.Size(15, 14)
        Me.cbaktiv.TabIndex = 4
        Me.cbaktiv.UseVisualStyleBackColor = True
        '
        'lblAktiv
        '
        Me.lblAktiv.AutoSize = True
        Me.lblAktiv.Location = New System.Drawing.Point(13, 304)
        Me.lblAktiv.Name = "lblAktiv"
        Me.lblAktiv.Size = New System.Drawing.Size(31, 13)
        Me.lblAktiv.TabIndex = 27
        Me.lblAktiv.Text = "Aktiv"
        '
        'lblBezeichnung
        '
        Me.lblBezeichnung.AutoSize = True
        Me.lblBezeichnung.Location = New System.Drawing.Point(14, 44)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(69, 13)
        Me.lblBezeichnung.TabIndex = 28
        Me.lblBezeichnung.Text = "Bezeichnung"
        '
        'txtBezeichnung
        '
        '
        '
        '
        Me.txtBezeichnung.Border.Class = "TextBoxBorder"
        Me.txtBezeichnung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBezeichnung.Location = New System.Drawing.Point(83, 42)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.PreventEnterBeep = True
        Me.txtBezeichnung.Size = New System.Drawing.Size(591, 20)
        Me.txtBezeichnung.TabIndex = 0
        '
        'frmVorgabeDefinition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 364)
        Me.Controls.Add(Me.txtBezeichnung)
        Me.Controls.Add(Me.lblBezeichnung)
        Me.Controls.Add(Me.lblAktiv)
        Me.Controls.Add(Me.cbaktiv)
        Me.Controls.Add(Me.btnAbbruch)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtBemerkung)
        Me.Controls.Add(Me.txtDefinition)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtGueltigbis)
        Me.Controls.Add(Me.lblBemerkung)
        Me.Controls.Add(Me.lblDefinitioin)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVorgabeDefinition"
        Me.Text = "Vorgabe-Definition"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDefinitioin As System.Windows.Forms.Label
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtGueltigbis As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDefinition As System.Windows.Forms.TextBox
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents btnAbbruch As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cbaktiv As System.Windows.Forms.CheckBox
    Friend WithEvents lblAktiv As System.Windows.Forms.Label
    Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
    Friend WithEvents txtBezeichnung As DevComponents.DotNetBar.Controls.TextBoxX
End Class
