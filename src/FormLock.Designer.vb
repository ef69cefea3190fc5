<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLock
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelLockUntil = New System.Windows.Forms.Label()
        Me.DateTimePickerLockUntil = New System.Windows.Forms.DateTimePicker()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelLockUntil
        '
        Me.LabelLockUntil.Location = New System.Drawing.Point(12, 15)
        Me.LabelLockUntil.Name = "LabelLockUntil"
        Me.LabelLockUntil.Size = New System.Drawing.Size(80, 20)
        Me.LabelLockUntil.Text = "Lock until"
        '
        'DateTimePickerLockUntil
        '
        Me.DateTimePickerLockUntil.Location = New System.Drawing.Point(98, 12)
        Me.DateTimePickerLockUntil.Name = "DateTimePickerLockUntil"
        Me.DateTimePickerLockUntil.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePickerLockUntil.TabIndex = 0
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(162, 48)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        '
        'CancelButton1
        '
        Me.CancelButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton1.Location = New System.Drawing.Point(243, 48)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton1.TabIndex = 2
        Me.CancelButton1.Text = "Cancel"
        '
        'FormLock
        '
        Me.AcceptButton = Me.OKButton
        Me.CancelButton = Me.CancelButton1
        Me.ClientSize = New System.Drawing.Size(330, 83)
        Me.Controls.Add(Me.LabelLockUntil)
        Me.Controls.Add(Me.DateTimePickerLockUntil)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormLock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lock the file"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelLockUntil As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerLockUntil As System.Windows.Forms.DateTimePicker
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton1 As System.Windows.Forms.Button
End Class
