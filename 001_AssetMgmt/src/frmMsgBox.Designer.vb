<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgBox
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.imgCritical = New System.Windows.Forms.PictureBox()
        Me.imgExclamation = New System.Windows.Forms.PictureBox()
        Me.imgInformation = New System.Windows.Forms.PictureBox()
        Me.imgQuestion = New System.Windows.Forms.PictureBox()
        Me.txtmsg = New System.Windows.Forms.TextBox()
        Me.pnlKnoepfe = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAbbruch = New System.Windows.Forms.Button()
        Me.btnno = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.pnlKnoepfe.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgCritical, imgExclamation, imgInformation, imgQuestion: übereinander, nur eines sichtbar
        '
        Me.imgCritical.Image = System.Drawing.SystemIcons.Error.ToBitmap()
        Me.imgCritical.Location = New System.Drawing.Point(16, 16)
        Me.imgCritical.Name = "imgCritical"
        Me.imgCritical.Size = New System.Drawing.Size(32, 32)
        Me.imgExclamation.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap()
        Me.imgExclamation.Location = New System.Drawing.Point(16, 16)
        Me.imgExclamation.Name = "imgExclamation"
        Me.imgExclamation.Size = New System.Drawing.Size(32, 32)
        Me.imgInformation.Image = System.Drawing.SystemIcons.Information.ToBitmap()
        Me.imgInformation.Location = New System.Drawing.Point(16, 16)
        Me.imgInformation.Name = "imgInformation"
        Me.imgInformation.Size = New System.Drawing.Size(32, 32)
        Me.imgQuestion.Image = System.Drawing.SystemIcons.Question.ToBitmap()
        Me.imgQuestion.Location = New System.Drawing.Point(16, 16)
        Me.imgQuestion.Name = "imgQuestion"
        Me.imgQuestion.Size = New System.Drawing.Size(32, 32)
        '
        'txtmsg
        '
        Me.txtmsg.BackColor = System.Drawing.SystemColors.Control
        Me.txtmsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtmsg.Location = New System.Drawing.Point(64, 16)
        Me.txtmsg.Multiline = True
        Me.txtmsg.Name = "txtmsg"
        Me.txtmsg.ReadOnly = True
        Me.txtmsg.Size = New System.Drawing.Size(340, 72)
        Me.txtmsg.TabStop = False
        '
        'pnlKnoepfe: von rechts nach links, so rücken die sichtbaren Knöpfe zusammen
        '
        Me.pnlKnoepfe.Controls.Add(Me.btnOK)
        Me.pnlKnoepfe.Controls.Add(Me.btnAbbruch)
        Me.pnlKnoepfe.Controls.Add(Me.btnno)
        Me.pnlKnoepfe.Controls.Add(Me.btnYes)
        Me.pnlKnoepfe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlKnoepfe.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlKnoepfe.Name = "pnlKnoepfe"
        Me.pnlKnoepfe.Padding = New System.Windows.Forms.Padding(8, 4, 8, 4)
        Me.pnlKnoepfe.Size = New System.Drawing.Size(420, 38)
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.Text = "OK"
        '
        'btnAbbruch
        '
        Me.btnAbbruch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbruch.Name = "btnAbbruch"
        Me.btnAbbruch.Size = New System.Drawing.Size(80, 23)
        Me.btnAbbruch.Text = "Abbrechen"
        '
        'btnno
        '
        Me.btnno.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnno.Name = "btnno"
        Me.btnno.Size = New System.Drawing.Size(80, 23)
        Me.btnno.Text = "Nein"
        '
        'btnYes
        '
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(80, 23)
        Me.btnYes.Text = "Ja"
        '
        'frmMsgBox
        '
        Me.CancelButton = Me.btnAbbruch
        Me.ClientSize = New System.Drawing.Size(420, 138)
        Me.Controls.Add(Me.imgCritical)
        Me.Controls.Add(Me.imgExclamation)
        Me.Controls.Add(Me.imgInformation)
        Me.Controls.Add(Me.imgQuestion)
        Me.Controls.Add(Me.txtmsg)
        Me.Controls.Add(Me.pnlKnoepfe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meldung"
        Me.pnlKnoepfe.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgCritical As System.Windows.Forms.PictureBox
    Friend WithEvents imgExclamation As System.Windows.Forms.PictureBox
    Friend WithEvents imgInformation As System.Windows.Forms.PictureBox
    Friend WithEvents imgQuestion As System.Windows.Forms.PictureBox
    Friend WithEvents txtmsg As System.Windows.Forms.TextBox
    Friend WithEvents pnlKnoepfe As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAbbruch As System.Windows.Forms.Button
    Friend WithEvents btnno As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
End Class
