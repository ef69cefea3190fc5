<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class License
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LicenceLabel = New System.Windows.Forms.Label()
        Me.LicenceNumber = New System.Windows.Forms.TextBox()
        Me.Submit = New System.Windows.Forms.Button()
        Me.KeyButton = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LicenceLabel
        '
        Me.LicenceLabel.Location = New System.Drawing.Point(12, 15)
        Me.LicenceLabel.Name = "LicenceLabel"
        Me.LicenceLabel.Size = New System.Drawing.Size(120, 20)
        Me.LicenceLabel.Text = "License Number"
        '
        'LicenceNumber
        '
        Me.LicenceNumber.Location = New System.Drawing.Point(138, 12)
        Me.LicenceNumber.Name = "LicenceNumber"
        Me.LicenceNumber.Size = New System.Drawing.Size(250, 20)
        Me.LicenceNumber.TabIndex = 0
        '
        'Submit
        '
        Me.Submit.Location = New System.Drawing.Point(12, 50)
        Me.Submit.Name = "Submit"
        Me.Submit.Size = New System.Drawing.Size(90, 23)
        Me.Submit.TabIndex = 1
        Me.Submit.Text = "Submit"
        '
        'KeyButton
        '
        Me.KeyButton.Location = New System.Drawing.Point(108, 50)
        Me.KeyButton.Name = "KeyButton"
        Me.KeyButton.Size = New System.Drawing.Size(90, 23)
        Me.KeyButton.TabIndex = 2
        Me.KeyButton.Text = "Enter a Key"
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(204, 50)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(90, 23)
        Me.Cancel.TabIndex = 3
        Me.Cancel.Text = "Demo"
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(300, 50)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(90, 23)
        Me.ExitButton.TabIndex = 4
        Me.ExitButton.Text = "Exit"
        '
        'License
        '
        Me.ClientSize = New System.Drawing.Size(402, 85)
        Me.Controls.Add(Me.LicenceLabel)
        Me.Controls.Add(Me.LicenceNumber)
        Me.Controls.Add(Me.Submit)
        Me.Controls.Add(Me.KeyButton)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.ExitButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LicenceLabel As System.Windows.Forms.Label
    Friend WithEvents LicenceNumber As System.Windows.Forms.TextBox
    Friend WithEvents Submit As System.Windows.Forms.Button
    Friend WithEvents KeyButton As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
End Class
