<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDefinition_Pruefplan
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkAktiv = New System.Windows.Forms.CheckBox()
        Me.lblGueltigBis = New System.Windows.Forms.Label()
        Me.dtpGueltigBis = New System.Windows.Forms.DateTimePicker()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAbbruch = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkAktiv
        '
        Me.chkAktiv.Location = New System.Drawing.Point(20, 16)
        Me.chkAktiv.Name = "chkAktiv"
        Me.chkAktiv.Size = New System.Drawing.Size(120, 20)
        Me.chkAktiv.TabIndex = 0
        Me.chkAktiv.Text = "Aktiv"
        '
        'lblGueltigBis
        '
        Me.lblGueltigBis.Location = New System.Drawing.Point(17, 50)
        Me.lblGueltigBis.Name = "lblGueltigBis"
        Me.lblGueltigBis.Size = New System.Drawing.Size(70, 20)
        Me.lblGueltigBis.Text = "Gültig bis"
        '
        'dtpGueltigBis
        '
        Me.dtpGueltigBis.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpGueltigBis.Location = New System.Drawing.Point(90, 46)
        Me.dtpGueltigBis.Name = "dtpGueltigBis"
        Me.dtpGueltigBis.Size = New System.Drawing.Size(120, 20)
        Me.dtpGueltigBis.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(54, 88)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnAbbruch
        '
        Me.btnAbbruch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbruch.Location = New System.Drawing.Point(135, 88)
        Me.btnAbbruch.Name = "btnAbbruch"
        Me.btnAbbruch.Size = New System.Drawing.Size(75, 23)
        Me.btnAbbruch.TabIndex = 3
        Me.btnAbbruch.Text = "Abbrechen"
        '
        'FrmDefinition_Pruefplan
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnAbbruch
        Me.ClientSize = New System.Drawing.Size(232, 126)
        Me.Controls.Add(Me.chkAktiv)
        Me.Controls.Add(Me.lblGueltigBis)
        Me.Controls.Add(Me.dtpGueltigBis)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAbbruch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDefinition_Pruefplan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zuordnung bearbeiten"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents lblGueltigBis As System.Windows.Forms.Label
    Friend WithEvents dtpGueltigBis As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAbbruch As System.Windows.Forms.Button
End Class
