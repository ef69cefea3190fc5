<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTMReport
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTMReport = New System.Windows.Forms.DataGridView()
        Me.TMReportSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMReportTarget = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMReportTMFile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMReportSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMReportNbReview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridViewTMReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTMReport
        '
        Me.DataGridViewTMReport.AllowUserToAddRows = False
        Me.DataGridViewTMReport.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.AliceBlue
        Me.DataGridViewTMReport.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTMReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridViewTMReport.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DataGridViewTMReport.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTMReport.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTMReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewTMReport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TMReportSource, Me.TMReportTarget, Me.TMReportTMFile, Me.TMReportSize, Me.TMReportNbReview})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTMReport.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTMReport.Location = New System.Drawing.Point(1, 0)
        Me.DataGridViewTMReport.Name = "DataGridViewTMReport"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTMReport.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTMReport.Size = New System.Drawing.Size(821, 430)
        Me.DataGridViewTMReport.TabIndex = 3
        '
        'TMReportSource
        '
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.TMReportSource.DefaultCellStyle = DataGridViewCellStyle4
        Me.TMReportSource.HeaderText = "Source"
        Me.TMReportSource.Name = "TMReportSource"
        Me.TMReportSource.ReadOnly = True
        Me.TMReportSource.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TMReportSource.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TMReportTarget
        '
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.TMReportTarget.DefaultCellStyle = DataGridViewCellStyle5
        Me.TMReportTarget.HeaderText = "Target"
        Me.TMReportTarget.Name = "TMReportTarget"
        Me.TMReportTarget.ReadOnly = True
        Me.TMReportTarget.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TMReportTarget.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TMReportTMFile
        '
        Me.TMReportTMFile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.TMReportTMFile.DefaultCellStyle = DataGridViewCellStyle6
        Me.TMReportTMFile.HeaderText = "Translation Memory File"
        Me.TMReportTMFile.Name = "TMReportTMFile"
        Me.TMReportTMFile.ReadOnly = True
        Me.TMReportTMFile.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TMReportSize
        '
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.TMReportSize.DefaultCellStyle = DataGridViewCellStyle7
        Me.TMReportSize.HeaderText = "Size"
        Me.TMReportSize.Name = "TMReportSize"
        Me.TMReportSize.ReadOnly = True
        Me.TMReportSize.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TMReportSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TMReportNbReview
        '
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.TMReportNbReview.DefaultCellStyle = DataGridViewCellStyle8
        Me.TMReportNbReview.HeaderText = "NB Review"
        Me.TMReportNbReview.Name = "TMReportNbReview"
        Me.TMReportNbReview.ReadOnly = True
        Me.TMReportNbReview.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TMReportNbReview.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FormTMReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 429)
        Me.Controls.Add(Me.DataGridViewTMReport)
        Me.Name = "FormTMReport"
        Me.Text = "TM Report"
        CType(Me.DataGridViewTMReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTMReport As System.Windows.Forms.DataGridView
    Friend WithEvents TMReportSource As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TMReportTarget As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TMReportTMFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TMReportSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TMReportNbReview As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
