<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeuerVorgabeEintrag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNeuerVorgabeEintrag))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TreeVorgabe = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.lblKapitelNr = New System.Windows.Forms.Label()
        Me.lblKapitel = New System.Windows.Forms.Label()
        Me.txtKapitelnr = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtKapitel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnAbbruch = New System.Windows.Forms.Button()
        Me.dtGueltigbis = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TreeVorgabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(728, 25)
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
        Me.ToolStripButton1.ToolTipText = "Neu"
        Me.ToolStripButton1.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TreeVorgabe)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 308)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Übergeordnetes Sturktur-Element"
        '
        'TreeVorgabe
        '
        Me.TreeVorgabe.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.TreeVorgabe.AllowDrop = True
        Me.TreeVorgabe.BackColor = System.Drawing.SystemColors.Window
        Me.TreeVorgabe.BackgroundStyle.Class = "TreeBorderKey"
        Me.TreeVorgabe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TreeVorgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeVorgabe.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.TreeVorgabe.Location = New System.Drawing.Point(3, 16)
        Me.TreeVorgabe.Name = "TreeVorgabe"
        Me.TreeVorgabe.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.TreeVorgabe.NodesConnector = Me.NodeConnector1
        Me.TreeVorgabe.NodeStyle = Me.ElementStyle1
        Me.TreeVorgabe.PathSeparator = ";"
        Me.TreeVorgabe.Size = New System.Drawing.Size(315, 289)
        Me.TreeVorgabe.Styles.Add(Me.ElementStyle1)
        Me.TreeVorgabe.TabIndex = 1
        Me.TreeVorgabe.Text = "AdvTree1"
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
        'lblKapitelNr
        '
        Me.lblKapitelNr.AutoSize = True
        Me.lblKapitelNr.Location = New System.Drawing.Point(345, 41)
        Me.lblKapitelNr.Name = "lblKapitelNr"
        Me.lblKapitelNr.Size = New System.Drawing.Size(53, 13)
        Me.lblKapitelNr.TabIndex = 8
        Me.lblKapitelNr.Text = "Kapitel-Nr"
        '
        'lblKapitel
        '
        Me.lblKapitel.AutoSize = True
        Me.lblKapitel.Location = New System.Drawing.Point(345, 66)
        Me.lblKapitel.Name = "lblKapitel"
        Me.lblKapitel.Size = New System.Drawing.Size(39, 13)
        Me.lblKapitel.TabIndex = 9
        Me.lblKapitel.Text = "Kapitel"
        '
        'txtKapitelnr
        '
        '
        '
        '
        Me.txtKapitelnr.Border.Class = "TextBoxBorder"
        Me.txtKapitelnr.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtKapitelnr.Location = New System.Drawing.Point(414, 39)
        Me.txtKapitelnr.Name = "txtKapitelnr"
        Me.txtKapitelnr.PreventEnterBeep = True
        Me.txtKapitelnr.Size = New System.Drawing.Size(100, 20)
        Me.txtKapitelnr.TabIndex = 10
        '
        'txtKapitel
        '
        '
        '
        '
        Me.txtKapitel.Border.Class = "TextBoxBorder"
        Me.txtKapitel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtKapitel.Location = New System.Drawing.Point(414, 64)
        Me.txtKapitel.Name = "txtKapitel"
        Me.txtKapitel.PreventEnterBeep = True
        Me.txtKapitel.Size = New System.Drawing.Size(291, 20)
        Me.txtKapitel.TabIndex = 11
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(348, 298)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Speichern"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnAbbruch
        '
        Me.btnAbbruch.Location = New System.Drawing.Point(630, 298)
        Me.btnAbbruch.Name = "btnAbbruch"
        Me.btnAbbruch.Size = New System.Drawing.Size(75, 23)
        Me.btnAbbruch.TabIndex = 13
        Me.btnAbbruch.Text = "Abbruch"
        Me.btnAbbruch.UseVisualStyleBackColor = True
        '
        'dtGueltigbis
        '
        Me.dtGueltigbis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigbis.Location = New System.Drawing.Point(414, 90)
        Me.dtGueltigbis.Name = "dtGueltigbis"
        Me.dtGueltigbis.Size = New System.Drawing.Size(100, 20)
        Me.dtGueltigbis.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(345, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Gültig bis"
        '
        'frmNeuerVorgabeEintrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 333)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtGueltigbis)
        Me.Controls.Add(Me.btnAbbruch)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtKapitel)
        Me.Controls.Add(Me.txtKapitelnr)
        Me.Controls.Add(Me.lblKapitel)
        Me.Controls.Add(Me.lblKapitelNr)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNeuerVorgabeEintrag"
        Me.Text = "Vorgabe bearbeiten"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.TreeVorgabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeVorgabe As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents lblKapitelNr As System.Windows.Forms.Label
    Friend WithEvents lblKapitel As System.Windows.Forms.Label
    Friend WithEvents txtKapitelnr As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtKapitel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAbbruch As System.Windows.Forms.Button
    Friend WithEvents dtGueltigbis As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
