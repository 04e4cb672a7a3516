<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeitergabe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeitergabe))
        Me.lblWeitergabe = New System.Windows.Forms.Label()
        Me.cbboxmitarbeiter = New System.Windows.Forms.ComboBox()
        Me.lblNotiz = New System.Windows.Forms.Label()
        Me.txtNotiz = New System.Windows.Forms.TextBox()
        Me.btnok = New System.Windows.Forms.Button()
        Me.btnabbruch = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblWeitergabe
        '
        Me.lblWeitergabe.AutoSize = True
        Me.lblWeitergabe.Location = New System.Drawing.Point(12, 25)
        Me.lblWeitergabe.Name = "lblWeitergabe"
        Me.lblWeitergabe.Size = New System.Drawing.Size(80, 13)
        Me.lblWeitergabe.TabIndex = 0
        Me.lblWeitergabe.Text = "weitergeben an"
        '
        'cbboxmitarbeiter
        '
        Me.cbboxmitarbeiter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cbboxmitarbeiter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbboxmitarbeiter.FormattingEnabled = True
        Me.cbboxmitarbeiter.Location = New System.Drawing.Point(112, 22)
        Me.cbboxmitarbeiter.Name = "cbboxmitarbeiter"
        Me.cbboxmitarbeiter.Size = New System.Drawing.Size(297, 21)
        Me.cbboxmitarbeiter.TabIndex = 0
        '
        'lblNotiz
        '
        Me.lblNotiz.AutoSize = True
        Me.lblNotiz.Location = New System.Drawing.Point(12, 57)
        Me.lblNotiz.Name = "lblNotiz"
        Me.lblNotiz.Size = New System.Drawing.Size(31, 13)
        Me.lblNotiz.TabIndex = 2
        Me.lblNotiz.Text = "Notiz"
        '
        'txtNotiz
        '
        Me.txtNotiz.Location = New System.Drawing.Point(112, 54)
        Me.txtNotiz.Multiline = True
        Me.txtNotiz.Name = "txtNotiz"
        Me.txtNotiz.Size = New System.Drawing.Size(297, 78)
        Me.txtNotiz.TabIndex = 1
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(12, 150)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(100, 23)
        Me.btnok.TabIndex = 2
        Me.btnok.Text = "Weitergeben"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'btnabbruch
        '
        Me.btnabbruch.Location = New System.Drawing.Point(310, 150)
        Me.btnabbruch.Name = "btnabbruch"
        Me.btnabbruch.Size = New System.Drawing.Size(100, 23)
        Me.btnabbruch.TabIndex = 3
        Me.btnabbruch.Text = "Abbruch"
        Me.btnabbruch.UseVisualStyleBackColor = True
        '
        'frmWeitergabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 185)
        Me.Controls.Add(Me.btnabbruch)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.txtNotiz)
        Me.Controls.Add(Me.lblNotiz)
        Me.Controls.Add(Me.cbboxmitarbeiter)
        Me.Controls.Add(Me.lblWeitergabe)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWeitergabe"
        Me.Text = "Assessment weiter geben"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWeitergabe As System.Windows.Forms.Label
    Friend WithEvents cbboxmitarbeiter As System.Windows.Forms.ComboBox
    Friend WithEvents lblNotiz As System.Windows.Forms.Label
    Friend WithEvents txtNotiz As System.Windows.Forms.TextBox
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnabbruch As System.Windows.Forms.Button
End Class
