<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Demo_Mailgenerierung
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvMails = New System.Windows.Forms.DataGridView()
        CType(Me.dgvMails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMails
        '
        Me.dgvMails.AllowUserToAddRows = False
        Me.dgvMails.AllowUserToDeleteRows = False
        Me.dgvMails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMails.Name = "dgvMails"
        Me.dgvMails.ReadOnly = True
        Me.dgvMails.TabIndex = 0
        '
        'Demo_Mailgenerierung
        '
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.dgvMails)
        Me.Name = "Demo_Mailgenerierung"
        Me.Text = "Demo Mail-Generierung"
        CType(Me.dgvMails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMails As System.Windows.Forms.DataGridView
End Class
