<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditSegment
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditSegment))
        Me.DataGridViewEditSegmentTM = New System.Windows.Forms.DataGridView
        Me.EditSegmentTarget = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EditSegmentTMFile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LabelEditSegmentSource = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelEditSegmentTarget = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxEditSegmentSource = New System.Windows.Forms.TextBox
        Me.TextBoxEditSegmentTarget = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxEditSegmentGoogle = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxEditSegmentMicrosoft = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxEditSegmentCache = New System.Windows.Forms.TextBox
        Me.ButtonEditSegmentOk = New System.Windows.Forms.Button
        Me.ButtonEditSegmentCancel = New System.Windows.Forms.Button
        Me.ToolTipEditSegment = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonEditSegmentChoiceTM = New System.Windows.Forms.Button
        Me.ButtonEditSegmentSaveTargetInTM = New System.Windows.Forms.Button
        Me.ButtonEditSegmentChoiceCache = New System.Windows.Forms.Button
        Me.ButtonEditSegmentChoiceMicrosoft = New System.Windows.Forms.Button
        Me.ButtonEditSegmentChoiceGoogle = New System.Windows.Forms.Button
        Me.ButtonEditSegmentTranslateMicrosoft = New System.Windows.Forms.Button
        Me.ButtonEditSegmentTranslateGoogle = New System.Windows.Forms.Button
        CType(Me.DataGridViewEditSegmentTM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewEditSegmentTM
        '
        Me.DataGridViewEditSegmentTM.AllowUserToAddRows = False
        Me.DataGridViewEditSegmentTM.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.DataGridViewEditSegmentTM.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewEditSegmentTM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewEditSegmentTM.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewEditSegmentTM.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewEditSegmentTM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEditSegmentTM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EditSegmentTarget, Me.EditSegmentTMFile})
        Me.DataGridViewEditSegmentTM.Location = New System.Drawing.Point(12, 162)
        Me.DataGridViewEditSegmentTM.Name = "DataGridViewEditSegmentTM"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewEditSegmentTM.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewEditSegmentTM.Size = New System.Drawing.Size(799, 109)
        Me.DataGridViewEditSegmentTM.TabIndex = 3
        '
        'EditSegmentTarget
        '
        Me.EditSegmentTarget.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.EditSegmentTarget.DefaultCellStyle = DataGridViewCellStyle4
        Me.EditSegmentTarget.HeaderText = "Target"
        Me.EditSegmentTarget.Name = "EditSegmentTarget"
        Me.EditSegmentTarget.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EditSegmentTMFile
        '
        Me.EditSegmentTMFile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        Me.EditSegmentTMFile.DefaultCellStyle = DataGridViewCellStyle5
        Me.EditSegmentTMFile.HeaderText = "TM File"
        Me.EditSegmentTMFile.Name = "EditSegmentTMFile"
        Me.EditSegmentTMFile.ReadOnly = True
        Me.EditSegmentTMFile.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LabelEditSegmentSource
        '
        Me.LabelEditSegmentSource.AutoSize = True
        Me.LabelEditSegmentSource.Location = New System.Drawing.Point(64, 12)
        Me.LabelEditSegmentSource.Name = "LabelEditSegmentSource"
        Me.LabelEditSegmentSource.Size = New System.Drawing.Size(61, 13)
        Me.LabelEditSegmentSource.TabIndex = 5
        Me.LabelEditSegmentSource.Text = "The source"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Source:"
        '
        'LabelEditSegmentTarget
        '
        Me.LabelEditSegmentTarget.AutoSize = True
        Me.LabelEditSegmentTarget.Location = New System.Drawing.Point(64, 79)
        Me.LabelEditSegmentTarget.Name = "LabelEditSegmentTarget"
        Me.LabelEditSegmentTarget.Size = New System.Drawing.Size(56, 13)
        Me.LabelEditSegmentTarget.TabIndex = 7
        Me.LabelEditSegmentTarget.Text = "The target"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Target:"
        '
        'TextBoxEditSegmentSource
        '
        Me.TextBoxEditSegmentSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditSegmentSource.BackColor = System.Drawing.Color.White
        Me.TextBoxEditSegmentSource.Location = New System.Drawing.Point(12, 29)
        Me.TextBoxEditSegmentSource.Multiline = True
        Me.TextBoxEditSegmentSource.Name = "TextBoxEditSegmentSource"
        Me.TextBoxEditSegmentSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEditSegmentSource.Size = New System.Drawing.Size(799, 46)
        Me.TextBoxEditSegmentSource.TabIndex = 8
        '
        'TextBoxEditSegmentTarget
        '
        Me.TextBoxEditSegmentTarget.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditSegmentTarget.BackColor = System.Drawing.Color.White
        Me.TextBoxEditSegmentTarget.Location = New System.Drawing.Point(12, 94)
        Me.TextBoxEditSegmentTarget.Multiline = True
        Me.TextBoxEditSegmentTarget.Name = "TextBoxEditSegmentTarget"
        Me.TextBoxEditSegmentTarget.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEditSegmentTarget.Size = New System.Drawing.Size(799, 46)
        Me.TextBoxEditSegmentTarget.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "TM:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "CACHE:"
        '
        'TextBoxEditSegmentGoogle
        '
        Me.TextBoxEditSegmentGoogle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditSegmentGoogle.BackColor = System.Drawing.Color.White
        Me.TextBoxEditSegmentGoogle.Location = New System.Drawing.Point(15, 381)
        Me.TextBoxEditSegmentGoogle.Multiline = True
        Me.TextBoxEditSegmentGoogle.Name = "TextBoxEditSegmentGoogle"
        Me.TextBoxEditSegmentGoogle.ReadOnly = True
        Me.TextBoxEditSegmentGoogle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEditSegmentGoogle.Size = New System.Drawing.Size(799, 46)
        Me.TextBoxEditSegmentGoogle.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 364)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Google Translate:"
        '
        'TextBoxEditSegmentMicrosoft
        '
        Me.TextBoxEditSegmentMicrosoft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditSegmentMicrosoft.BackColor = System.Drawing.Color.White
        Me.TextBoxEditSegmentMicrosoft.Location = New System.Drawing.Point(15, 461)
        Me.TextBoxEditSegmentMicrosoft.Multiline = True
        Me.TextBoxEditSegmentMicrosoft.Name = "TextBoxEditSegmentMicrosoft"
        Me.TextBoxEditSegmentMicrosoft.ReadOnly = True
        Me.TextBoxEditSegmentMicrosoft.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEditSegmentMicrosoft.Size = New System.Drawing.Size(799, 46)
        Me.TextBoxEditSegmentMicrosoft.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 442)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Microsoft Translator:"
        '
        'TextBoxEditSegmentCache
        '
        Me.TextBoxEditSegmentCache.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditSegmentCache.BackColor = System.Drawing.Color.White
        Me.TextBoxEditSegmentCache.Location = New System.Drawing.Point(15, 301)
        Me.TextBoxEditSegmentCache.Multiline = True
        Me.TextBoxEditSegmentCache.Name = "TextBoxEditSegmentCache"
        Me.TextBoxEditSegmentCache.ReadOnly = True
        Me.TextBoxEditSegmentCache.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEditSegmentCache.Size = New System.Drawing.Size(799, 46)
        Me.TextBoxEditSegmentCache.TabIndex = 16
        '
        'ButtonEditSegmentOk
        '
        Me.ButtonEditSegmentOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentOk.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentOk.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentOk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentOk.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentOk.Location = New System.Drawing.Point(800, 516)
        Me.ButtonEditSegmentOk.Name = "ButtonEditSegmentOk"
        Me.ButtonEditSegmentOk.Size = New System.Drawing.Size(85, 35)
        Me.ButtonEditSegmentOk.TabIndex = 29
        Me.ButtonEditSegmentOk.Text = "Ok"
        Me.ButtonEditSegmentOk.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentCancel
        '
        Me.ButtonEditSegmentCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentCancel.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentCancel.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentCancel.Location = New System.Drawing.Point(700, 516)
        Me.ButtonEditSegmentCancel.Name = "ButtonEditSegmentCancel"
        Me.ButtonEditSegmentCancel.Size = New System.Drawing.Size(85, 35)
        Me.ButtonEditSegmentCancel.TabIndex = 30
        Me.ButtonEditSegmentCancel.Text = "Cancel"
        Me.ButtonEditSegmentCancel.UseVisualStyleBackColor = False
        '
        'ToolTipEditSegment
        '
        Me.ToolTipEditSegment.IsBalloon = True
        Me.ToolTipEditSegment.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipEditSegment.ToolTipTitle = "Help"
        '
        'ButtonEditSegmentChoiceTM
        '
        Me.ButtonEditSegmentChoiceTM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentChoiceTM.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentChoiceTM.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentChoiceTM.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentChoiceTM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentChoiceTM.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceTM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentChoiceTM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceTM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentChoiceTM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentChoiceTM.Location = New System.Drawing.Point(827, 162)
        Me.ButtonEditSegmentChoiceTM.Name = "ButtonEditSegmentChoiceTM"
        Me.ButtonEditSegmentChoiceTM.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentChoiceTM.TabIndex = 38
        Me.ButtonEditSegmentChoiceTM.Tag = ""
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentChoiceTM, "Set TM selection target into Target")
        Me.ButtonEditSegmentChoiceTM.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentSaveTargetInTM
        '
        Me.ButtonEditSegmentSaveTargetInTM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentSaveTargetInTM.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentSaveTargetInTM.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentSaveTargetInTM.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentSaveTargetInTM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentSaveTargetInTM.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentSaveTargetInTM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentSaveTargetInTM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentSaveTargetInTM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentSaveTargetInTM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentSaveTargetInTM.Location = New System.Drawing.Point(861, 162)
        Me.ButtonEditSegmentSaveTargetInTM.Name = "ButtonEditSegmentSaveTargetInTM"
        Me.ButtonEditSegmentSaveTargetInTM.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentSaveTargetInTM.TabIndex = 36
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentSaveTargetInTM, "Save entry 'Initial/Target' into selected TM")
        Me.ButtonEditSegmentSaveTargetInTM.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentChoiceCache
        '
        Me.ButtonEditSegmentChoiceCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentChoiceCache.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentChoiceCache.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentChoiceCache.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentChoiceCache.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentChoiceCache.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceCache.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentChoiceCache.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceCache.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentChoiceCache.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentChoiceCache.Location = New System.Drawing.Point(827, 301)
        Me.ButtonEditSegmentChoiceCache.Name = "ButtonEditSegmentChoiceCache"
        Me.ButtonEditSegmentChoiceCache.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentChoiceCache.TabIndex = 35
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentChoiceCache, "Set Cache Text into Target")
        Me.ButtonEditSegmentChoiceCache.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentChoiceMicrosoft
        '
        Me.ButtonEditSegmentChoiceMicrosoft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentChoiceMicrosoft.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentChoiceMicrosoft.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentChoiceMicrosoft.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentChoiceMicrosoft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentChoiceMicrosoft.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceMicrosoft.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentChoiceMicrosoft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceMicrosoft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentChoiceMicrosoft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentChoiceMicrosoft.Location = New System.Drawing.Point(827, 457)
        Me.ButtonEditSegmentChoiceMicrosoft.Name = "ButtonEditSegmentChoiceMicrosoft"
        Me.ButtonEditSegmentChoiceMicrosoft.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentChoiceMicrosoft.TabIndex = 34
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentChoiceMicrosoft, "Set Microsoft Translator Text into Target")
        Me.ButtonEditSegmentChoiceMicrosoft.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentChoiceGoogle
        '
        Me.ButtonEditSegmentChoiceGoogle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentChoiceGoogle.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentChoiceGoogle.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentChoiceGoogle.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentChoiceGoogle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentChoiceGoogle.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceGoogle.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentChoiceGoogle.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentChoiceGoogle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentChoiceGoogle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentChoiceGoogle.Location = New System.Drawing.Point(827, 379)
        Me.ButtonEditSegmentChoiceGoogle.Name = "ButtonEditSegmentChoiceGoogle"
        Me.ButtonEditSegmentChoiceGoogle.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentChoiceGoogle.TabIndex = 33
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentChoiceGoogle, "Set Google Translate Text into Target")
        Me.ButtonEditSegmentChoiceGoogle.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentTranslateMicrosoft
        '
        Me.ButtonEditSegmentTranslateMicrosoft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentTranslateMicrosoft.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentTranslateMicrosoft.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentTranslateMicrosoft.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentTranslateMicrosoft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentTranslateMicrosoft.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentTranslateMicrosoft.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentTranslateMicrosoft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentTranslateMicrosoft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentTranslateMicrosoft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentTranslateMicrosoft.Location = New System.Drawing.Point(861, 457)
        Me.ButtonEditSegmentTranslateMicrosoft.Name = "ButtonEditSegmentTranslateMicrosoft"
        Me.ButtonEditSegmentTranslateMicrosoft.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentTranslateMicrosoft.TabIndex = 32
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentTranslateMicrosoft, "Run Microsoft translation")
        Me.ButtonEditSegmentTranslateMicrosoft.UseVisualStyleBackColor = False
        '
        'ButtonEditSegmentTranslateGoogle
        '
        Me.ButtonEditSegmentTranslateGoogle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditSegmentTranslateGoogle.BackColor = System.Drawing.Color.White
        Me.ButtonEditSegmentTranslateGoogle.BackgroundImage = CType(resources.GetObject("ButtonEditSegmentTranslateGoogle.BackgroundImage"), System.Drawing.Image)
        Me.ButtonEditSegmentTranslateGoogle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ButtonEditSegmentTranslateGoogle.FlatAppearance.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentTranslateGoogle.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PowderBlue
        Me.ButtonEditSegmentTranslateGoogle.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonEditSegmentTranslateGoogle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEditSegmentTranslateGoogle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEditSegmentTranslateGoogle.Location = New System.Drawing.Point(861, 379)
        Me.ButtonEditSegmentTranslateGoogle.Name = "ButtonEditSegmentTranslateGoogle"
        Me.ButtonEditSegmentTranslateGoogle.Size = New System.Drawing.Size(24, 24)
        Me.ButtonEditSegmentTranslateGoogle.TabIndex = 31
        Me.ToolTipEditSegment.SetToolTip(Me.ButtonEditSegmentTranslateGoogle, "Run Google translation")
        Me.ButtonEditSegmentTranslateGoogle.UseVisualStyleBackColor = False
        '
        'FormEditSegment
        '
        Me.AcceptButton = Me.ButtonEditSegmentOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(891, 563)
        Me.Controls.Add(Me.ButtonEditSegmentChoiceTM)
        Me.Controls.Add(Me.ButtonEditSegmentSaveTargetInTM)
        Me.Controls.Add(Me.ButtonEditSegmentChoiceCache)
        Me.Controls.Add(Me.ButtonEditSegmentChoiceMicrosoft)
        Me.Controls.Add(Me.ButtonEditSegmentChoiceGoogle)
        Me.Controls.Add(Me.ButtonEditSegmentTranslateMicrosoft)
        Me.Controls.Add(Me.ButtonEditSegmentTranslateGoogle)
        Me.Controls.Add(Me.ButtonEditSegmentCancel)
        Me.Controls.Add(Me.ButtonEditSegmentOk)
        Me.Controls.Add(Me.TextBoxEditSegmentCache)
        Me.Controls.Add(Me.TextBoxEditSegmentMicrosoft)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxEditSegmentGoogle)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxEditSegmentTarget)
        Me.Controls.Add(Me.TextBoxEditSegmentSource)
        Me.Controls.Add(Me.LabelEditSegmentTarget)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelEditSegmentSource)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridViewEditSegmentTM)
        Me.Name = "FormEditSegment"
        Me.Text = "Edit Segment"
        CType(Me.DataGridViewEditSegmentTM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewEditSegmentTM As System.Windows.Forms.DataGridView
    Friend WithEvents LabelEditSegmentSource As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelEditSegmentTarget As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEditSegmentSource As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEditSegmentTarget As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEditSegmentGoogle As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEditSegmentMicrosoft As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEditSegmentCache As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEditSegmentOk As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentTranslateGoogle As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentTranslateMicrosoft As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentChoiceGoogle As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentChoiceMicrosoft As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentChoiceCache As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentSaveTargetInTM As System.Windows.Forms.Button
    Friend WithEvents ButtonEditSegmentChoiceTM As System.Windows.Forms.Button
    Friend WithEvents EditSegmentTarget As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditSegmentTMFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTipEditSegment As System.Windows.Forms.ToolTip
End Class
