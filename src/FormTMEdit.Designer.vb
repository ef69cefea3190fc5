<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTMEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelTMEditPath = New System.Windows.Forms.Label()
        Me.DataGridViewTMEdit = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridViewTMEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelTMEditPath
        '
        Me.LabelTMEditPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelTMEditPath.Name = "LabelTMEditPath"
        Me.LabelTMEditPath.Size = New System.Drawing.Size(800, 20)
        '
        'DataGridViewTMEdit
        '
        Me.DataGridViewTMEdit.AllowUserToAddRows = False
        Me.DataGridViewTMEdit.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewTMEdit.ColumnCount = 4
        Me.DataGridViewTMEdit.Columns(0).HeaderText = "Source"
        Me.DataGridViewTMEdit.Columns(1).HeaderText = "Translation"
        Me.DataGridViewTMEdit.Columns(2).HeaderText = "Previous translation"
        Me.DataGridViewTMEdit.Columns(3).HeaderText = "Name"
        Me.DataGridViewTMEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewTMEdit.Name = "DataGridViewTMEdit"
        Me.DataGridViewTMEdit.ReadOnly = True
        '
        'FormTMEdit
        '
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DataGridViewTMEdit)
        Me.Controls.Add(Me.LabelTMEditPath)
        Me.Name = "FormTMEdit"
        Me.Text = "TM"
        CType(Me.DataGridViewTMEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTMEditPath As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTMEdit As System.Windows.Forms.DataGridView
End Class
