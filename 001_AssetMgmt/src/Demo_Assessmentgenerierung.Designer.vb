<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Demo_Assessmentgenerierung
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPruefplan = New System.Windows.Forms.Label()
        Me.cbxPruefplan = New System.Windows.Forms.ComboBox()
        Me.btnGenerieren = New System.Windows.Forms.Button()
        Me.dgvPruefschritte = New System.Windows.Forms.DataGridView()
        CType(Me.dgvPruefschritte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPruefplan
        '
        Me.lblPruefplan.Location = New System.Drawing.Point(12, 15)
        Me.lblPruefplan.Name = "lblPruefplan"
        Me.lblPruefplan.Size = New System.Drawing.Size(100, 20)
        Me.lblPruefplan.Text = "Assessment-Plan"
        '
        'cbxPruefplan
        '
        Me.cbxPruefplan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPruefplan.Location = New System.Drawing.Point(115, 12)
        Me.cbxPruefplan.Name = "cbxPruefplan"
        Me.cbxPruefplan.Size = New System.Drawing.Size(300, 21)
        Me.cbxPruefplan.TabIndex = 0
        '
        'btnGenerieren
        '
        Me.btnGenerieren.Location = New System.Drawing.Point(425, 11)
        Me.btnGenerieren.Name = "btnGenerieren"
        Me.btnGenerieren.Size = New System.Drawing.Size(160, 23)
        Me.btnGenerieren.TabIndex = 1
        Me.btnGenerieren.Text = "Assessment generieren"
        '
        'dgvPruefschritte
        '
        Me.dgvPruefschritte.AllowUserToAddRows = False
        Me.dgvPruefschritte.AllowUserToDeleteRows = False
        Me.dgvPruefschritte.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvPruefschritte.Location = New System.Drawing.Point(12, 44)
        Me.dgvPruefschritte.Name = "dgvPruefschritte"
        Me.dgvPruefschritte.ReadOnly = True
        Me.dgvPruefschritte.Size = New System.Drawing.Size(776, 394)
        Me.dgvPruefschritte.TabIndex = 2
        '
        'Demo_Assessmentgenerierung
        '
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.lblPruefplan)
        Me.Controls.Add(Me.cbxPruefplan)
        Me.Controls.Add(Me.btnGenerieren)
        Me.Controls.Add(Me.dgvPruefschritte)
        Me.Name = "Demo_Assessmentgenerierung"
        Me.Text = "Demo Assessment-Generierung"
        CType(Me.dgvPruefschritte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPruefplan As System.Windows.Forms.Label
    Friend WithEvents cbxPruefplan As System.Windows.Forms.ComboBox
    Friend WithEvents btnGenerieren As System.Windows.Forms.Button
    Friend WithEvents dgvPruefschritte As System.Windows.Forms.DataGridView
End Class
