Partial Class InitForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LangagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FAQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ÀproposdeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Translation = New System.Windows.Forms.TabPage()
        Me.Log = New System.Windows.Forms.TabPage()
        Me.TranslationMemoryTab = New System.Windows.Forms.TabPage()
        Me.Proxy = New System.Windows.Forms.TabPage()
        Me.Advanced = New System.Windows.Forms.TabPage()
        Me.Group = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Initial_Text = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Translated_Text = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.From = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaveTo = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TMActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TMName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TMreview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileName = New System.Windows.Forms.ColumnHeader()
        Me.Status = New System.Windows.Forms.ColumnHeader()
        Me.ImageListFeu = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipImprovement = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipAlert = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ButtonStartEngine = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ButtonLockSource = New System.Windows.Forms.Button()
        Me.PanelResult = New System.Windows.Forms.Panel()
        Me.PictureBoxWait = New System.Windows.Forms.PictureBox()
        Me.ProgressBar4 = New System.Windows.Forms.ProgressBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxTranslatorFront = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxFrom = New System.Windows.Forms.ComboBox()
        Me.ButtonLeftRightLanguages = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxTo = New System.Windows.Forms.ComboBox()
        Me.Memory_name = New System.Windows.Forms.Label()
        Me.CheckBoxPriorityLayout = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFragmentOnly = New System.Windows.Forms.CheckBox()
        Me.ButtonAlert = New System.Windows.Forms.Button()
        Me.ButtonMessage = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxTo = New System.Windows.Forms.TextBox()
        Me.ButtonReplace = New System.Windows.Forms.Button()
        Me.ButtonReplaceSingle = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.InitialTextFrom = New System.Windows.Forms.TextBox()
        Me.ButtonCopyToTarget = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBoxFilterType = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ComboBoxSortType = New System.Windows.Forms.ComboBox()
        Me.InitialSizeUp = New System.Windows.Forms.Button()
        Me.InitialSizeDown = New System.Windows.Forms.Button()
        Me.TargetSizeUp = New System.Windows.Forms.Button()
        Me.TargetSizeDown = New System.Windows.Forms.Button()
        Me.ButtonImprovementReset = New System.Windows.Forms.Button()
        Me.ButtonAllGroup = New System.Windows.Forms.Button()
        Me.ButtonAllUnGroup = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SaveImprovement = New System.Windows.Forms.Button()
        Me.SaveImprovementAs = New System.Windows.Forms.Button()
        Me.ButtonSaveWork = New System.Windows.Forms.Button()
        Me.ButtonResumeWork = New System.Windows.Forms.Button()
        Me.ReBuildTarget = New System.Windows.Forms.Button()
        Me.ButtonResetLocalTM = New System.Windows.Forms.Button()
        Me.ButtonEditMemory = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxDefaultTM = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LabelStatEngine = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LabelStatCache = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.LabelStatNumber = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelStatTM = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ListLog = New System.Windows.Forms.ListView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ComboBoxSourceLanguage = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBoxTargetLanguage = New System.Windows.Forms.ComboBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ButtonTMPlus = New System.Windows.Forms.Button()
        Me.ButtonTMMoins = New System.Windows.Forms.Button()
        Me.ButtonTMUp = New System.Windows.Forms.Button()
        Me.ButtonTMDown = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ButtonTMReport = New System.Windows.Forms.Button()
        Me.ProgressBarTMMgt = New System.Windows.Forms.ProgressBar()
        Me.DataGridViewTM = New System.Windows.Forms.DataGridView()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBoxImprovementDatabaseDir = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CheckProxyButton = New System.Windows.Forms.Button()
        Me.AutoProxyInformations = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxTranslator = New System.Windows.Forms.ComboBox()
        Me.TabControlTranslator = New System.Windows.Forms.TabControl()
        Me.TabPageGoogle = New System.Windows.Forms.TabPage()
        Me.TabPageMicrosoft = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBoxGoogleTranslatorVersion = New System.Windows.Forms.ComboBox()
        Me.GroupBoxGoogleAPIWEB = New System.Windows.Forms.GroupBox()
        Me.GroupBoxGoogleAPIV2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Advanced_InitialTag = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Advanced_FinalTag = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GoogleWebpacketsize = New System.Windows.Forms.TrackBar()
        Me.GoogleWebpacketsizetextvalue = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GoogleClientKeyId = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GoogleV2packetsize = New System.Windows.Forms.TrackBar()
        Me.GoogleV2packetsizetextvalue = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxGooglebiletters = New System.Windows.Forms.TextBox()
        Me.ButtonGoogleDiscoverLanguages = New System.Windows.Forms.Button()
        Me.Advanced_Save = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.MicrosoftClientAppId = New System.Windows.Forms.TextBox()
        Me.ButtonConsent = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.MSSeparator = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MSpacketsize = New System.Windows.Forms.TrackBar()
        Me.MSpacketsizetextvalue = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBoxMSbiletters = New System.Windows.Forms.TextBox()
        Me.ButtonMicrosoftCheckLanguages = New System.Windows.Forms.Button()
        Me.ButtonMSSave = New System.Windows.Forms.Button()
        Me.LabelEngineName = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxDocMemoryCache = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTranslateNumbers = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAppendImprovements = New System.Windows.Forms.CheckBox()
        Me.CheckBoxXmlPPt = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPPTTranslateComments = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPPTTranslateDiagrams = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPPTTranslateCharts = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPPTTranslateSlideMasters = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPPTTranslateSlideLayouts = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxExcelTranslateComments = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcelTranslateDiagrams = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcelTranslateCharts = New System.Windows.Forms.CheckBox()
        Me.CheckBoxExcelTranslateDrawings = New System.Windows.Forms.CheckBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.XmlSegments = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.XmlFragments = New System.Windows.Forms.TextBox()
        Me.XmlParamValidate = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBoxUserName = New System.Windows.Forms.TextBox()
        Me.ButtonValidateUserName = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Advanced_TemporaryDirectory = New System.Windows.Forms.TextBox()
        Me.SaveTechnicalParameters = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewTM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem, Me.LangagesToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.AideToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirToolStripMenuItem, Me.ToolStripComboBox1, Me.toolStripSeparator2, Me.QuitterToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Text = "&File"
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Text = "&Open..."
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(400, 23)
        Me.ToolStripComboBox1.ToolTipText = "Recent files"
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        Me.QuitterToolStripMenuItem.Text = "&Quit"
        '
        'LangagesToolStripMenuItem
        '
        Me.LangagesToolStripMenuItem.Name = "LangagesToolStripMenuItem"
        Me.LangagesToolStripMenuItem.Text = "&Languages"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdvancedToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Text = "&Advanced"
        '
        'AideToolStripMenuItem
        '
        Me.AideToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.FAQToolStripMenuItem, Me.PaymentToolStripMenuItem, Me.ToolStripSeparator1, Me.ÀproposdeToolStripMenuItem})
        Me.AideToolStripMenuItem.Name = "AideToolStripMenuItem"
        Me.AideToolStripMenuItem.Text = "&Help"
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        Me.FAQToolStripMenuItem.Name = "FAQToolStripMenuItem"
        Me.FAQToolStripMenuItem.Text = "&FAQ"
        Me.PaymentToolStripMenuItem.Name = "PaymentToolStripMenuItem"
        Me.PaymentToolStripMenuItem.Text = "&Payment"
        Me.ÀproposdeToolStripMenuItem.Name = "ÀproposdeToolStripMenuItem"
        Me.ÀproposdeToolStripMenuItem.Text = "&About..."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Translation)
        Me.TabControl1.Controls.Add(Me.Log)
        Me.TabControl1.Controls.Add(Me.TranslationMemoryTab)
        Me.TabControl1.Controls.Add(Me.Proxy)
        Me.TabControl1.Controls.Add(Me.Advanced)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(1000, 656)
        Me.Translation.Name = "Translation"
        Me.Translation.Size = New System.Drawing.Size(992, 630)
        Me.Translation.Text = "Translation"
        Me.Log.Name = "Log"
        Me.Log.Size = New System.Drawing.Size(992, 630)
        Me.Log.Text = "Log"
        Me.TranslationMemoryTab.Name = "TM"
        Me.TranslationMemoryTab.Size = New System.Drawing.Size(992, 630)
        Me.TranslationMemoryTab.Text = "TM"
        Me.Proxy.Name = "Proxy"
        Me.Proxy.Size = New System.Drawing.Size(992, 630)
        Me.Proxy.Text = "Proxy"
        Me.Advanced.Name = "Advanced"
        Me.Advanced.Size = New System.Drawing.Size(992, 630)
        Me.Advanced.Text = "Advanced"
        '
        'DataGridView1 columns
        '
        Me.Group.HeaderText = ""
        Me.Group.Name = "Group"
        Me.Group.Width = 24
        Me.Initial_Text.HeaderText = "Initial text"
        Me.Initial_Text.Name = "Initial_Text"
        Me.Initial_Text.ReadOnly = True
        Me.Initial_Text.Width = 380
        Me.Translated_Text.HeaderText = "Translated text"
        Me.Translated_Text.Name = "Translated_Text"
        Me.Translated_Text.Width = 380
        Me.From.HeaderText = "From"
        Me.From.Name = "From"
        Me.From.ReadOnly = True
        Me.From.Width = 70
        Me.SaveTo.HeaderText = "Save to"
        Me.SaveTo.Name = "SaveTo"
        Me.SaveTo.Width = 90
        '
        'DataGridViewTM columns
        '
        Me.TMActive.HeaderText = "Active"
        Me.TMActive.Name = "TMActive"
        Me.TMActive.Width = 50
        Me.TMName.HeaderText = "TM file"
        Me.TMName.Name = "TMName"
        Me.TMName.Width = 600
        Me.TMSize.HeaderText = "Strings"
        Me.TMSize.Name = "TMSize"
        Me.TMreview.HeaderText = "Reviewed"
        Me.TMreview.Name = "TMreview"
        '
        'ListLog columns
        '
        Me.FileName.Text = "File"
        Me.FileName.Width = 400
        Me.Status.Text = "Status"
        Me.Status.Width = 100
        '
        'ImageListFeu: all OK, none OK, some OK
        '
        Me.ImageListFeu.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListFeu.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListFeu.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.Text = "File"
        Me.Label1.AutoSize = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(50, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(430, 20)
        '
        'ButtonStartEngine
        '
        Me.ButtonStartEngine.Location = New System.Drawing.Point(488, 6)
        Me.ButtonStartEngine.Name = "ButtonStartEngine"
        Me.ButtonStartEngine.Size = New System.Drawing.Size(70, 24)
        Me.ButtonStartEngine.Text = "Start"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(562, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 24)
        Me.Button2.Text = "Cancel"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(636, 6)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 24)
        Me.Button5.Text = "Open document"
        '
        'ButtonLockSource
        '
        Me.ButtonLockSource.BackgroundImage = Global.JalvaRio.My.Resources.Resources.Unlock
        Me.ButtonLockSource.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonLockSource.Location = New System.Drawing.Point(750, 6)
        Me.ButtonLockSource.Name = "ButtonLockSource"
        Me.ButtonLockSource.Size = New System.Drawing.Size(24, 24)
        '
        'PanelResult
        '
        Me.PanelResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelResult.Location = New System.Drawing.Point(780, 6)
        Me.PanelResult.Name = "PanelResult"
        Me.PanelResult.Size = New System.Drawing.Size(24, 24)
        '
        'PictureBoxWait
        '
        Me.PictureBoxWait.Image = Global.JalvaRio.My.Resources.Resources.file
        Me.PictureBoxWait.Visible = False
        Me.PictureBoxWait.Location = New System.Drawing.Point(808, 6)
        Me.PictureBoxWait.Name = "PictureBoxWait"
        Me.PictureBoxWait.Size = New System.Drawing.Size(24, 24)
        '
        'ProgressBar4
        '
        Me.ProgressBar4.Visible = False
        Me.ProgressBar4.Location = New System.Drawing.Point(838, 8)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Size = New System.Drawing.Size(140, 20)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 20)
        Me.Label4.Text = "Engine"
        Me.Label4.AutoSize = False
        '
        'ComboBoxTranslatorFront
        '
        Me.ComboBoxTranslatorFront.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTranslatorFront.Items.AddRange(New Object() {"Google", "Microsoft", "Demo engine"})
        Me.ComboBoxTranslatorFront.Location = New System.Drawing.Point(55, 38)
        Me.ComboBoxTranslatorFront.Name = "ComboBoxTranslatorFront"
        Me.ComboBoxTranslatorFront.Size = New System.Drawing.Size(110, 21)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(172, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 20)
        Me.Label5.Text = "From"
        Me.Label5.AutoSize = False
        '
        'ComboBoxFrom
        '
        Me.ComboBoxFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrom.Location = New System.Drawing.Point(208, 38)
        Me.ComboBoxFrom.Name = "ComboBoxFrom"
        Me.ComboBoxFrom.Size = New System.Drawing.Size(150, 21)
        '
        'ButtonLeftRightLanguages
        '
        Me.ButtonLeftRightLanguages.BackgroundImage = Global.JalvaRio.My.Resources.Resources.Left_right
        Me.ButtonLeftRightLanguages.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonLeftRightLanguages.Location = New System.Drawing.Point(362, 37)
        Me.ButtonLeftRightLanguages.Name = "ButtonLeftRightLanguages"
        Me.ButtonLeftRightLanguages.Size = New System.Drawing.Size(30, 23)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(398, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 20)
        Me.Label6.Text = "To"
        Me.Label6.AutoSize = False
        '
        'ComboBoxTo
        '
        Me.ComboBoxTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTo.Location = New System.Drawing.Point(424, 38)
        Me.ComboBoxTo.Name = "ComboBoxTo"
        Me.ComboBoxTo.Size = New System.Drawing.Size(150, 21)
        '
        'Memory_name
        '
        Me.Memory_name.Location = New System.Drawing.Point(580, 42)
        Me.Memory_name.Name = "Memory_name"
        Me.Memory_name.Size = New System.Drawing.Size(20, 20)
        Me.Memory_name.Text = "S"
        Me.Memory_name.AutoSize = False
        '
        'CheckBoxPriorityLayout
        '
        Me.CheckBoxPriorityLayout.Location = New System.Drawing.Point(606, 40)
        Me.CheckBoxPriorityLayout.Name = "CheckBoxPriorityLayout"
        Me.CheckBoxPriorityLayout.Size = New System.Drawing.Size(120, 20)
        Me.CheckBoxPriorityLayout.Text = "Priority layout"
        '
        'CheckBoxFragmentOnly
        '
        Me.CheckBoxFragmentOnly.Location = New System.Drawing.Point(730, 40)
        Me.CheckBoxFragmentOnly.Name = "CheckBoxFragmentOnly"
        Me.CheckBoxFragmentOnly.Size = New System.Drawing.Size(120, 20)
        Me.CheckBoxFragmentOnly.Text = "Fragments only"
        '
        'ButtonAlert
        '
        Me.ButtonAlert.ForeColor = System.Drawing.Color.Red
        Me.ButtonAlert.Visible = False
        Me.ButtonAlert.Location = New System.Drawing.Point(900, 37)
        Me.ButtonAlert.Name = "ButtonAlert"
        Me.ButtonAlert.Size = New System.Drawing.Size(36, 23)
        Me.ButtonAlert.Text = "!"
        '
        'ButtonMessage
        '
        Me.ButtonMessage.Visible = False
        Me.ButtonMessage.Location = New System.Drawing.Point(940, 37)
        Me.ButtonMessage.Name = "ButtonMessage"
        Me.ButtonMessage.Size = New System.Drawing.Size(36, 23)
        Me.ButtonMessage.Text = "i"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 20)
        Me.Label7.Text = "Search"
        Me.Label7.AutoSize = False
        '
        'TextBoxFrom
        '
        Me.TextBoxFrom.Location = New System.Drawing.Point(55, 68)
        Me.TextBoxFrom.Name = "TextBoxFrom"
        Me.TextBoxFrom.Size = New System.Drawing.Size(150, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(210, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 20)
        Me.Label3.Text = "by"
        Me.Label3.AutoSize = False
        '
        'TextBoxTo
        '
        Me.TextBoxTo.Location = New System.Drawing.Point(250, 68)
        Me.TextBoxTo.Name = "TextBoxTo"
        Me.TextBoxTo.Size = New System.Drawing.Size(150, 20)
        '
        'ButtonReplace
        '
        Me.ButtonReplace.Location = New System.Drawing.Point(406, 66)
        Me.ButtonReplace.Name = "ButtonReplace"
        Me.ButtonReplace.Size = New System.Drawing.Size(85, 24)
        Me.ButtonReplace.Text = "Replace all"
        '
        'ButtonReplaceSingle
        '
        Me.ButtonReplaceSingle.Location = New System.Drawing.Point(495, 66)
        Me.ButtonReplaceSingle.Name = "ButtonReplaceSingle"
        Me.ButtonReplaceSingle.Size = New System.Drawing.Size(110, 24)
        Me.ButtonReplaceSingle.Text = "Replace selected"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(612, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 20)
        Me.Label15.Text = "Search source"
        Me.Label15.AutoSize = False
        '
        'InitialTextFrom
        '
        Me.InitialTextFrom.Location = New System.Drawing.Point(702, 68)
        Me.InitialTextFrom.Name = "InitialTextFrom"
        Me.InitialTextFrom.Size = New System.Drawing.Size(150, 20)
        '
        'ButtonCopyToTarget
        '
        Me.ButtonCopyToTarget.Location = New System.Drawing.Point(856, 66)
        Me.ButtonCopyToTarget.Name = "ButtonCopyToTarget"
        Me.ButtonCopyToTarget.Size = New System.Drawing.Size(120, 24)
        Me.ButtonCopyToTarget.Text = "Copy to target"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 102)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 20)
        Me.Label34.Text = "Filter"
        Me.Label34.AutoSize = False
        '
        'ComboBoxFilterType
        '
        Me.ComboBoxFilterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterType.Items.AddRange(New Object() {"No Filter", "From:CACHE", "From:ENGINE", "From:NUMBER", "From:TM", "Numeric", "Alphabetic", "Multiple Segments Only"})
        Me.ComboBoxFilterType.Location = New System.Drawing.Point(55, 98)
        Me.ComboBoxFilterType.Name = "ComboBoxFilterType"
        Me.ComboBoxFilterType.Size = New System.Drawing.Size(160, 21)
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(222, 102)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 20)
        Me.Label35.Text = "Sort"
        Me.Label35.AutoSize = False
        '
        'ComboBoxSortType
        '
        Me.ComboBoxSortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSortType.Items.AddRange(New Object() {"String Length", "Alphabetic"})
        Me.ComboBoxSortType.Location = New System.Drawing.Point(258, 98)
        Me.ComboBoxSortType.Name = "ComboBoxSortType"
        Me.ComboBoxSortType.Size = New System.Drawing.Size(110, 21)
        '
        'InitialSizeUp
        '
        Me.InitialSizeUp.Location = New System.Drawing.Point(374, 96)
        Me.InitialSizeUp.Name = "InitialSizeUp"
        Me.InitialSizeUp.Size = New System.Drawing.Size(70, 24)
        Me.InitialSizeUp.Text = "Source Up"
        '
        'InitialSizeDown
        '
        Me.InitialSizeDown.Location = New System.Drawing.Point(446, 96)
        Me.InitialSizeDown.Name = "InitialSizeDown"
        Me.InitialSizeDown.Size = New System.Drawing.Size(80, 24)
        Me.InitialSizeDown.Text = "Source Down"
        '
        'TargetSizeUp
        '
        Me.TargetSizeUp.Location = New System.Drawing.Point(528, 96)
        Me.TargetSizeUp.Name = "TargetSizeUp"
        Me.TargetSizeUp.Size = New System.Drawing.Size(70, 24)
        Me.TargetSizeUp.Text = "Target Up"
        '
        'TargetSizeDown
        '
        Me.TargetSizeDown.Location = New System.Drawing.Point(600, 96)
        Me.TargetSizeDown.Name = "TargetSizeDown"
        Me.TargetSizeDown.Size = New System.Drawing.Size(80, 24)
        Me.TargetSizeDown.Text = "Target Down"
        '
        'ButtonImprovementReset
        '
        Me.ButtonImprovementReset.Location = New System.Drawing.Point(684, 96)
        Me.ButtonImprovementReset.Name = "ButtonImprovementReset"
        Me.ButtonImprovementReset.Size = New System.Drawing.Size(60, 24)
        Me.ButtonImprovementReset.Text = "Reset"
        '
        'ButtonAllGroup
        '
        Me.ButtonAllGroup.Location = New System.Drawing.Point(748, 96)
        Me.ButtonAllGroup.Name = "ButtonAllGroup"
        Me.ButtonAllGroup.Size = New System.Drawing.Size(110, 24)
        Me.ButtonAllGroup.Text = "Group all"
        '
        'ButtonAllUnGroup
        '
        Me.ButtonAllUnGroup.Location = New System.Drawing.Point(862, 96)
        Me.ButtonAllUnGroup.Name = "ButtonAllUnGroup"
        Me.ButtonAllUnGroup.Size = New System.Drawing.Size(114, 24)
        Me.ButtonAllUnGroup.Text = "Ungroup all"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Group, Me.Initial_Text, Me.Translated_Text, Me.From, Me.SaveTo})
        Me.DataGridView1.Location = New System.Drawing.Point(8, 126)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(968, 420)
        '
        'SaveImprovement
        '
        Me.SaveImprovement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveImprovement.Location = New System.Drawing.Point(8, 552)
        Me.SaveImprovement.Name = "SaveImprovement"
        Me.SaveImprovement.Size = New System.Drawing.Size(90, 24)
        Me.SaveImprovement.Text = "Save to TM"
        '
        'SaveImprovementAs
        '
        Me.SaveImprovementAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveImprovementAs.Location = New System.Drawing.Point(100, 552)
        Me.SaveImprovementAs.Name = "SaveImprovementAs"
        Me.SaveImprovementAs.Size = New System.Drawing.Size(110, 24)
        Me.SaveImprovementAs.Text = "Save to TM as..."
        '
        'ButtonSaveWork
        '
        Me.ButtonSaveWork.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveWork.Location = New System.Drawing.Point(212, 552)
        Me.ButtonSaveWork.Name = "ButtonSaveWork"
        Me.ButtonSaveWork.Size = New System.Drawing.Size(80, 24)
        Me.ButtonSaveWork.Text = "Save work"
        '
        'ButtonResumeWork
        '
        Me.ButtonResumeWork.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonResumeWork.Location = New System.Drawing.Point(294, 552)
        Me.ButtonResumeWork.Name = "ButtonResumeWork"
        Me.ButtonResumeWork.Size = New System.Drawing.Size(90, 24)
        Me.ButtonResumeWork.Text = "Resume work"
        '
        'ReBuildTarget
        '
        Me.ReBuildTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReBuildTarget.Location = New System.Drawing.Point(386, 552)
        Me.ReBuildTarget.Name = "ReBuildTarget"
        Me.ReBuildTarget.Size = New System.Drawing.Size(100, 24)
        Me.ReBuildTarget.Text = "Rebuild target"
        '
        'ButtonResetLocalTM
        '
        Me.ButtonResetLocalTM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonResetLocalTM.Location = New System.Drawing.Point(488, 552)
        Me.ButtonResetLocalTM.Name = "ButtonResetLocalTM"
        Me.ButtonResetLocalTM.Size = New System.Drawing.Size(100, 24)
        Me.ButtonResetLocalTM.Text = "Reset local TM"
        '
        'ButtonEditMemory
        '
        Me.ButtonEditMemory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditMemory.Location = New System.Drawing.Point(590, 552)
        Me.ButtonEditMemory.Name = "ButtonEditMemory"
        Me.ButtonEditMemory.Size = New System.Drawing.Size(90, 24)
        Me.ButtonEditMemory.Text = "TM manager"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(688, 556)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.Text = "Default TM"
        Me.Label2.AutoSize = False
        '
        'ComboBoxDefaultTM
        '
        Me.ComboBoxDefaultTM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultTM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxDefaultTM.Location = New System.Drawing.Point(760, 553)
        Me.ComboBoxDefaultTM.Name = "ComboBoxDefaultTM"
        Me.ComboBoxDefaultTM.Size = New System.Drawing.Size(110, 21)
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.Location = New System.Drawing.Point(8, 586)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 20)
        Me.Label28.Text = "Engine"
        Me.Label28.AutoSize = False
        '
        'LabelStatEngine
        '
        Me.LabelStatEngine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelStatEngine.Location = New System.Drawing.Point(70, 586)
        Me.LabelStatEngine.Name = "LabelStatEngine"
        Me.LabelStatEngine.Size = New System.Drawing.Size(60, 20)
        Me.LabelStatEngine.Text = "0%"
        Me.LabelStatEngine.AutoSize = False
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label29.Location = New System.Drawing.Point(138, 586)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(60, 20)
        Me.Label29.Text = "Cache"
        Me.Label29.AutoSize = False
        '
        'LabelStatCache
        '
        Me.LabelStatCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelStatCache.Location = New System.Drawing.Point(200, 586)
        Me.LabelStatCache.Name = "LabelStatCache"
        Me.LabelStatCache.Size = New System.Drawing.Size(60, 20)
        Me.LabelStatCache.Text = "0%"
        Me.LabelStatCache.AutoSize = False
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.Location = New System.Drawing.Point(268, 586)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 20)
        Me.Label30.Text = "Number"
        Me.Label30.AutoSize = False
        '
        'LabelStatNumber
        '
        Me.LabelStatNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelStatNumber.Location = New System.Drawing.Point(330, 586)
        Me.LabelStatNumber.Name = "LabelStatNumber"
        Me.LabelStatNumber.Size = New System.Drawing.Size(60, 20)
        Me.LabelStatNumber.Text = "0%"
        Me.LabelStatNumber.AutoSize = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(398, 586)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 20)
        Me.Label14.Text = "TM"
        Me.Label14.AutoSize = False
        '
        'LabelStatTM
        '
        Me.LabelStatTM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelStatTM.Location = New System.Drawing.Point(460, 586)
        Me.LabelStatTM.Name = "LabelStatTM"
        Me.LabelStatTM.Size = New System.Drawing.Size(60, 20)
        Me.LabelStatTM.Text = "0%"
        Me.LabelStatTM.AutoSize = False
        '
        'Button1
        '
        Me.Button1.Visible = False
        Me.Button1.Location = New System.Drawing.Point(600, 582)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        '
        'Button3
        '
        Me.Button3.Visible = False
        Me.Button3.Location = New System.Drawing.Point(630, 582)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        '
        'Button7
        '
        Me.Button7.Visible = False
        Me.Button7.Location = New System.Drawing.Point(660, 582)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        '
        'ListLog
        '
        Me.ListLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileName, Me.Status})
        Me.ListLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListLog.View = System.Windows.Forms.View.Details
        Me.ListLog.Name = "ListLog"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 20)
        Me.Label31.Text = "Source"
        Me.Label31.AutoSize = False
        '
        'ComboBoxSourceLanguage
        '
        Me.ComboBoxSourceLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSourceLanguage.Location = New System.Drawing.Point(60, 8)
        Me.ComboBoxSourceLanguage.Name = "ComboBoxSourceLanguage"
        Me.ComboBoxSourceLanguage.Size = New System.Drawing.Size(150, 21)
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(220, 12)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 20)
        Me.Label32.Text = "Target"
        Me.Label32.AutoSize = False
        '
        'ComboBoxTargetLanguage
        '
        Me.ComboBoxTargetLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTargetLanguage.Location = New System.Drawing.Point(266, 8)
        Me.ComboBoxTargetLanguage.Name = "ComboBoxTargetLanguage"
        Me.ComboBoxTargetLanguage.Size = New System.Drawing.Size(150, 21)
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(424, 6)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(70, 24)
        Me.Button8.Text = "Reload"
        '
        'ButtonTMPlus
        '
        Me.ButtonTMPlus.Location = New System.Drawing.Point(498, 6)
        Me.ButtonTMPlus.Name = "ButtonTMPlus"
        Me.ButtonTMPlus.Size = New System.Drawing.Size(30, 24)
        Me.ButtonTMPlus.Text = "+"
        '
        'ButtonTMMoins
        '
        Me.ButtonTMMoins.Location = New System.Drawing.Point(530, 6)
        Me.ButtonTMMoins.Name = "ButtonTMMoins"
        Me.ButtonTMMoins.Size = New System.Drawing.Size(30, 24)
        Me.ButtonTMMoins.Text = "-"
        '
        'ButtonTMUp
        '
        Me.ButtonTMUp.Location = New System.Drawing.Point(562, 6)
        Me.ButtonTMUp.Name = "ButtonTMUp"
        Me.ButtonTMUp.Size = New System.Drawing.Size(50, 24)
        Me.ButtonTMUp.Text = "Up"
        '
        'ButtonTMDown
        '
        Me.ButtonTMDown.Location = New System.Drawing.Point(614, 6)
        Me.ButtonTMDown.Name = "ButtonTMDown"
        Me.ButtonTMDown.Size = New System.Drawing.Size(55, 24)
        Me.ButtonTMDown.Text = "Down"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(672, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.Text = "Save list"
        '
        'ButtonTMReport
        '
        Me.ButtonTMReport.Location = New System.Drawing.Point(756, 6)
        Me.ButtonTMReport.Name = "ButtonTMReport"
        Me.ButtonTMReport.Size = New System.Drawing.Size(70, 24)
        Me.ButtonTMReport.Text = "Report"
        '
        'ProgressBarTMMgt
        '
        Me.ProgressBarTMMgt.Visible = False
        Me.ProgressBarTMMgt.Location = New System.Drawing.Point(830, 8)
        Me.ProgressBarTMMgt.Name = "ProgressBarTMMgt"
        Me.ProgressBarTMMgt.Size = New System.Drawing.Size(146, 20)
        '
        'DataGridViewTM
        '
        Me.DataGridViewTM.AllowUserToAddRows = False
        Me.DataGridViewTM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewTM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TMActive, Me.TMName, Me.TMSize, Me.TMreview})
        Me.DataGridViewTM.Location = New System.Drawing.Point(8, 38)
        Me.DataGridViewTM.Name = "DataGridViewTM"
        Me.DataGridViewTM.Size = New System.Drawing.Size(968, 470)
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.Location = New System.Drawing.Point(8, 518)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 20)
        Me.Label33.Text = "Memory folder"
        Me.Label33.AutoSize = False
        '
        'TextBoxImprovementDatabaseDir
        '
        Me.TextBoxImprovementDatabaseDir.ReadOnly = True
        Me.TextBoxImprovementDatabaseDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxImprovementDatabaseDir.Location = New System.Drawing.Point(100, 514)
        Me.TextBoxImprovementDatabaseDir.Name = "TextBoxImprovementDatabaseDir"
        Me.TextBoxImprovementDatabaseDir.Size = New System.Drawing.Size(500, 20)
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button9.Location = New System.Drawing.Point(606, 512)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 24)
        Me.Button9.Text = "Browse..."
        '
        'CheckProxyButton
        '
        Me.CheckProxyButton.Location = New System.Drawing.Point(8, 8)
        Me.CheckProxyButton.Name = "CheckProxyButton"
        Me.CheckProxyButton.Size = New System.Drawing.Size(100, 24)
        Me.CheckProxyButton.Text = "Check proxy"
        '
        'AutoProxyInformations
        '
        Me.AutoProxyInformations.Multiline = True
        Me.AutoProxyInformations.ReadOnly = True
        Me.AutoProxyInformations.Location = New System.Drawing.Point(8, 40)
        Me.AutoProxyInformations.Name = "AutoProxyInformations"
        Me.AutoProxyInformations.Size = New System.Drawing.Size(500, 80)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 20)
        Me.Label11.Text = "Engine"
        Me.Label11.AutoSize = False
        '
        'ComboBoxTranslator
        '
        Me.ComboBoxTranslator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTranslator.Items.AddRange(New Object() {"Google", "Microsoft", "Demo engine"})
        Me.ComboBoxTranslator.Location = New System.Drawing.Point(60, 8)
        Me.ComboBoxTranslator.Name = "ComboBoxTranslator"
        Me.ComboBoxTranslator.Size = New System.Drawing.Size(150, 21)
        '
        'TabControlTranslator
        '
        Me.TabControlTranslator.Controls.Add(Me.TabPageGoogle)
        Me.TabControlTranslator.Controls.Add(Me.TabPageMicrosoft)
        Me.TabControlTranslator.Controls.Add(Me.TabPage1)
        Me.TabControlTranslator.Location = New System.Drawing.Point(8, 36)
        Me.TabControlTranslator.Name = "TabControlTranslator"
        Me.TabControlTranslator.Size = New System.Drawing.Size(480, 330)
        '
        'TabPageGoogle
        '
        Me.TabPageGoogle.Name = "TabPageGoogle"
        Me.TabPageGoogle.Text = "Google"
        '
        'TabPageMicrosoft
        '
        Me.TabPageMicrosoft.Name = "TabPageMicrosoft"
        Me.TabPageMicrosoft.Text = "Microsoft"
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Demo engine"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 20)
        Me.Label23.Text = "Version"
        Me.Label23.AutoSize = False
        '
        'ComboBoxGoogleTranslatorVersion
        '
        Me.ComboBoxGoogleTranslatorVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGoogleTranslatorVersion.Items.AddRange(New Object() {"API v2", "Web"})
        Me.ComboBoxGoogleTranslatorVersion.Location = New System.Drawing.Point(66, 8)
        Me.ComboBoxGoogleTranslatorVersion.Name = "ComboBoxGoogleTranslatorVersion"
        Me.ComboBoxGoogleTranslatorVersion.Size = New System.Drawing.Size(120, 21)
        '
        'GroupBoxGoogleAPIWEB
        '
        Me.GroupBoxGoogleAPIWEB.Location = New System.Drawing.Point(8, 36)
        Me.GroupBoxGoogleAPIWEB.Name = "GroupBoxGoogleAPIWEB"
        Me.GroupBoxGoogleAPIWEB.Size = New System.Drawing.Size(456, 110)
        Me.GroupBoxGoogleAPIWEB.Text = "Web page"
        '
        'GroupBoxGoogleAPIV2
        '
        Me.GroupBoxGoogleAPIV2.Location = New System.Drawing.Point(8, 36)
        Me.GroupBoxGoogleAPIV2.Name = "GroupBoxGoogleAPIV2"
        Me.GroupBoxGoogleAPIV2.Size = New System.Drawing.Size(456, 110)
        Me.GroupBoxGoogleAPIV2.Text = "API v2"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 20)
        Me.Label8.Text = "Initial tag"
        Me.Label8.AutoSize = False
        '
        'Advanced_InitialTag
        '
        Me.Advanced_InitialTag.Location = New System.Drawing.Point(80, 18)
        Me.Advanced_InitialTag.Name = "Advanced_InitialTag"
        Me.Advanced_InitialTag.Size = New System.Drawing.Size(200, 20)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 20)
        Me.Label9.Text = "Final tag"
        Me.Label9.AutoSize = False
        '
        'Advanced_FinalTag
        '
        Me.Advanced_FinalTag.Location = New System.Drawing.Point(80, 44)
        Me.Advanced_FinalTag.Name = "Advanced_FinalTag"
        Me.Advanced_FinalTag.Size = New System.Drawing.Size(200, 20)
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 78)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(70, 20)
        Me.Label39.Text = "Packet size"
        Me.Label39.AutoSize = False
        '
        'GoogleWebpacketsize
        '
        Me.GoogleWebpacketsize.Maximum = 2500
        Me.GoogleWebpacketsize.Minimum = 1000
        Me.GoogleWebpacketsize.LargeChange = 100
        Me.GoogleWebpacketsize.SmallChange = 10
        Me.GoogleWebpacketsize.TickFrequency = 100
        Me.GoogleWebpacketsize.Value = 2500
        Me.GoogleWebpacketsize.Location = New System.Drawing.Point(80, 70)
        Me.GoogleWebpacketsize.Name = "GoogleWebpacketsize"
        Me.GoogleWebpacketsize.Size = New System.Drawing.Size(300, 45)
        '
        'GoogleWebpacketsizetextvalue
        '
        Me.GoogleWebpacketsizetextvalue.Location = New System.Drawing.Point(390, 78)
        Me.GoogleWebpacketsizetextvalue.Name = "GoogleWebpacketsizetextvalue"
        Me.GoogleWebpacketsizetextvalue.Size = New System.Drawing.Size(50, 20)
        Me.GoogleWebpacketsizetextvalue.AutoSize = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 20)
        Me.Label27.Text = "Key"
        Me.Label27.AutoSize = False
        '
        'GoogleClientKeyId
        '
        Me.GoogleClientKeyId.Location = New System.Drawing.Point(80, 18)
        Me.GoogleClientKeyId.Name = "GoogleClientKeyId"
        Me.GoogleClientKeyId.Size = New System.Drawing.Size(300, 20)
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(8, 52)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(70, 20)
        Me.Label40.Text = "Packet size"
        Me.Label40.AutoSize = False
        '
        'GoogleV2packetsize
        '
        Me.GoogleV2packetsize.Maximum = 2500
        Me.GoogleV2packetsize.Minimum = 1000
        Me.GoogleV2packetsize.LargeChange = 100
        Me.GoogleV2packetsize.SmallChange = 10
        Me.GoogleV2packetsize.TickFrequency = 100
        Me.GoogleV2packetsize.Value = 1800
        Me.GoogleV2packetsize.Location = New System.Drawing.Point(80, 44)
        Me.GoogleV2packetsize.Name = "GoogleV2packetsize"
        Me.GoogleV2packetsize.Size = New System.Drawing.Size(300, 45)
        '
        'GoogleV2packetsizetextvalue
        '
        Me.GoogleV2packetsizetextvalue.Location = New System.Drawing.Point(390, 52)
        Me.GoogleV2packetsizetextvalue.Name = "GoogleV2packetsizetextvalue"
        Me.GoogleV2packetsizetextvalue.Size = New System.Drawing.Size(50, 20)
        Me.GoogleV2packetsizetextvalue.AutoSize = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 20)
        Me.Label12.Text = "Languages"
        Me.Label12.AutoSize = False
        '
        'TextBoxGooglebiletters
        '
        Me.TextBoxGooglebiletters.Multiline = True
        Me.TextBoxGooglebiletters.Location = New System.Drawing.Point(80, 156)
        Me.TextBoxGooglebiletters.Name = "TextBoxGooglebiletters"
        Me.TextBoxGooglebiletters.Size = New System.Drawing.Size(380, 60)
        '
        'ButtonGoogleDiscoverLanguages
        '
        Me.ButtonGoogleDiscoverLanguages.Location = New System.Drawing.Point(80, 222)
        Me.ButtonGoogleDiscoverLanguages.Name = "ButtonGoogleDiscoverLanguages"
        Me.ButtonGoogleDiscoverLanguages.Size = New System.Drawing.Size(120, 24)
        Me.ButtonGoogleDiscoverLanguages.Text = "Load languages"
        '
        'Advanced_Save
        '
        Me.Advanced_Save.Location = New System.Drawing.Point(384, 222)
        Me.Advanced_Save.Name = "Advanced_Save"
        Me.Advanced_Save.Size = New System.Drawing.Size(76, 24)
        Me.Advanced_Save.Text = "Save"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 20)
        Me.Label26.Text = "Consent code"
        Me.Label26.AutoSize = False
        '
        'MicrosoftClientAppId
        '
        Me.MicrosoftClientAppId.Location = New System.Drawing.Point(100, 8)
        Me.MicrosoftClientAppId.Name = "MicrosoftClientAppId"
        Me.MicrosoftClientAppId.Size = New System.Drawing.Size(240, 20)
        '
        'ButtonConsent
        '
        Me.ButtonConsent.Location = New System.Drawing.Point(346, 6)
        Me.ButtonConsent.Name = "ButtonConsent"
        Me.ButtonConsent.Size = New System.Drawing.Size(114, 24)
        Me.ButtonConsent.Text = "Get a code"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 40)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 20)
        Me.Label25.Text = "Separators"
        Me.Label25.AutoSize = False
        '
        'MSSeparator
        '
        Me.MSSeparator.Location = New System.Drawing.Point(100, 36)
        Me.MSSeparator.Name = "MSSeparator"
        Me.MSSeparator.Size = New System.Drawing.Size(120, 20)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 20)
        Me.Label10.Text = "Packet size"
        Me.Label10.AutoSize = False
        '
        'MSpacketsize
        '
        Me.MSpacketsize.Maximum = 2500
        Me.MSpacketsize.Minimum = 1000
        Me.MSpacketsize.LargeChange = 100
        Me.MSpacketsize.SmallChange = 10
        Me.MSpacketsize.TickFrequency = 100
        Me.MSpacketsize.Value = 1000
        Me.MSpacketsize.Location = New System.Drawing.Point(100, 62)
        Me.MSpacketsize.Name = "MSpacketsize"
        Me.MSpacketsize.Size = New System.Drawing.Size(300, 45)
        '
        'MSpacketsizetextvalue
        '
        Me.MSpacketsizetextvalue.Location = New System.Drawing.Point(406, 70)
        Me.MSpacketsizetextvalue.Name = "MSpacketsizetextvalue"
        Me.MSpacketsizetextvalue.Size = New System.Drawing.Size(50, 20)
        Me.MSpacketsizetextvalue.AutoSize = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 116)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 20)
        Me.Label24.Text = "Languages"
        Me.Label24.AutoSize = False
        '
        'TextBoxMSbiletters
        '
        Me.TextBoxMSbiletters.Multiline = True
        Me.TextBoxMSbiletters.Location = New System.Drawing.Point(100, 112)
        Me.TextBoxMSbiletters.Name = "TextBoxMSbiletters"
        Me.TextBoxMSbiletters.Size = New System.Drawing.Size(360, 60)
        '
        'ButtonMicrosoftCheckLanguages
        '
        Me.ButtonMicrosoftCheckLanguages.Location = New System.Drawing.Point(100, 178)
        Me.ButtonMicrosoftCheckLanguages.Name = "ButtonMicrosoftCheckLanguages"
        Me.ButtonMicrosoftCheckLanguages.Size = New System.Drawing.Size(120, 24)
        Me.ButtonMicrosoftCheckLanguages.Text = "Load languages"
        '
        'ButtonMSSave
        '
        Me.ButtonMSSave.Location = New System.Drawing.Point(384, 178)
        Me.ButtonMSSave.Name = "ButtonMSSave"
        Me.ButtonMSSave.Size = New System.Drawing.Size(76, 24)
        Me.ButtonMSSave.Text = "Save"
        '
        'LabelEngineName
        '
        Me.LabelEngineName.Location = New System.Drawing.Point(8, 12)
        Me.LabelEngineName.Name = "LabelEngineName"
        Me.LabelEngineName.Size = New System.Drawing.Size(400, 20)
        Me.LabelEngineName.Text = "The demo engine needs no settings."
        Me.LabelEngineName.AutoSize = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(500, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(230, 130)
        Me.GroupBox6.Text = "Options"
        '
        'CheckBoxDocMemoryCache
        '
        Me.CheckBoxDocMemoryCache.Location = New System.Drawing.Point(8, 20)
        Me.CheckBoxDocMemoryCache.Name = "CheckBoxDocMemoryCache"
        Me.CheckBoxDocMemoryCache.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxDocMemoryCache.Text = "Document cache"
        '
        'CheckBoxTranslateNumbers
        '
        Me.CheckBoxTranslateNumbers.Location = New System.Drawing.Point(8, 42)
        Me.CheckBoxTranslateNumbers.Name = "CheckBoxTranslateNumbers"
        Me.CheckBoxTranslateNumbers.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxTranslateNumbers.Text = "Keep numbers"
        '
        'CheckBoxAppendImprovements
        '
        Me.CheckBoxAppendImprovements.Location = New System.Drawing.Point(8, 64)
        Me.CheckBoxAppendImprovements.Name = "CheckBoxAppendImprovements"
        Me.CheckBoxAppendImprovements.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxAppendImprovements.Text = "Append corrections to TM"
        '
        'CheckBoxXmlPPt
        '
        Me.CheckBoxXmlPPt.Location = New System.Drawing.Point(8, 86)
        Me.CheckBoxXmlPPt.Name = "CheckBoxXmlPPt"
        Me.CheckBoxXmlPPt.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxXmlPPt.Text = "PowerPoint through XML"
        '
        'GroupBox13
        '
        Me.GroupBox13.Location = New System.Drawing.Point(740, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(230, 130)
        Me.GroupBox13.Text = "PowerPoint"
        '
        'CheckBoxPPTTranslateComments
        '
        Me.CheckBoxPPTTranslateComments.Location = New System.Drawing.Point(8, 20)
        Me.CheckBoxPPTTranslateComments.Name = "CheckBoxPPTTranslateComments"
        Me.CheckBoxPPTTranslateComments.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxPPTTranslateComments.Text = "Notes"
        '
        'CheckBoxPPTTranslateDiagrams
        '
        Me.CheckBoxPPTTranslateDiagrams.Location = New System.Drawing.Point(8, 41)
        Me.CheckBoxPPTTranslateDiagrams.Name = "CheckBoxPPTTranslateDiagrams"
        Me.CheckBoxPPTTranslateDiagrams.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxPPTTranslateDiagrams.Text = "Diagrams"
        '
        'CheckBoxPPTTranslateCharts
        '
        Me.CheckBoxPPTTranslateCharts.Location = New System.Drawing.Point(8, 62)
        Me.CheckBoxPPTTranslateCharts.Name = "CheckBoxPPTTranslateCharts"
        Me.CheckBoxPPTTranslateCharts.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxPPTTranslateCharts.Text = "Charts"
        '
        'CheckBoxPPTTranslateSlideMasters
        '
        Me.CheckBoxPPTTranslateSlideMasters.Location = New System.Drawing.Point(8, 83)
        Me.CheckBoxPPTTranslateSlideMasters.Name = "CheckBoxPPTTranslateSlideMasters"
        Me.CheckBoxPPTTranslateSlideMasters.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxPPTTranslateSlideMasters.Text = "Slide masters"
        '
        'CheckBoxPPTTranslateSlideLayouts
        '
        Me.CheckBoxPPTTranslateSlideLayouts.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxPPTTranslateSlideLayouts.Name = "CheckBoxPPTTranslateSlideLayouts"
        Me.CheckBoxPPTTranslateSlideLayouts.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxPPTTranslateSlideLayouts.Text = "Slide layouts"
        '
        'GroupBox15
        '
        Me.GroupBox15.Location = New System.Drawing.Point(500, 146)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(230, 110)
        Me.GroupBox15.Text = "Excel"
        '
        'CheckBoxExcelTranslateComments
        '
        Me.CheckBoxExcelTranslateComments.Location = New System.Drawing.Point(8, 20)
        Me.CheckBoxExcelTranslateComments.Name = "CheckBoxExcelTranslateComments"
        Me.CheckBoxExcelTranslateComments.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxExcelTranslateComments.Text = "Comments"
        '
        'CheckBoxExcelTranslateDiagrams
        '
        Me.CheckBoxExcelTranslateDiagrams.Location = New System.Drawing.Point(8, 41)
        Me.CheckBoxExcelTranslateDiagrams.Name = "CheckBoxExcelTranslateDiagrams"
        Me.CheckBoxExcelTranslateDiagrams.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxExcelTranslateDiagrams.Text = "Diagrams"
        '
        'CheckBoxExcelTranslateCharts
        '
        Me.CheckBoxExcelTranslateCharts.Location = New System.Drawing.Point(8, 62)
        Me.CheckBoxExcelTranslateCharts.Name = "CheckBoxExcelTranslateCharts"
        Me.CheckBoxExcelTranslateCharts.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxExcelTranslateCharts.Text = "Charts"
        '
        'CheckBoxExcelTranslateDrawings
        '
        Me.CheckBoxExcelTranslateDrawings.Location = New System.Drawing.Point(8, 83)
        Me.CheckBoxExcelTranslateDrawings.Name = "CheckBoxExcelTranslateDrawings"
        Me.CheckBoxExcelTranslateDrawings.Size = New System.Drawing.Size(210, 20)
        Me.CheckBoxExcelTranslateDrawings.Text = "Drawings"
        '
        'GroupBox16
        '
        Me.GroupBox16.Location = New System.Drawing.Point(740, 146)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(230, 110)
        Me.GroupBox16.Text = "XML"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 20)
        Me.Label13.Text = "Segments"
        Me.Label13.AutoSize = False
        '
        'XmlSegments
        '
        Me.XmlSegments.Location = New System.Drawing.Point(80, 20)
        Me.XmlSegments.Name = "XmlSegments"
        Me.XmlSegments.Size = New System.Drawing.Size(140, 20)
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 20)
        Me.Label22.Text = "Fragments"
        Me.Label22.AutoSize = False
        '
        'XmlFragments
        '
        Me.XmlFragments.Location = New System.Drawing.Point(80, 46)
        Me.XmlFragments.Name = "XmlFragments"
        Me.XmlFragments.Size = New System.Drawing.Size(140, 20)
        '
        'XmlParamValidate
        '
        Me.XmlParamValidate.Location = New System.Drawing.Point(144, 74)
        Me.XmlParamValidate.Name = "XmlParamValidate"
        Me.XmlParamValidate.Size = New System.Drawing.Size(76, 24)
        Me.XmlParamValidate.Text = "Save"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(500, 264)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(470, 50)
        Me.GroupBox3.Text = "User name"
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(8, 20)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(300, 20)
        '
        'ButtonValidateUserName
        '
        Me.ButtonValidateUserName.Location = New System.Drawing.Point(386, 18)
        Me.ButtonValidateUserName.Name = "ButtonValidateUserName"
        Me.ButtonValidateUserName.Size = New System.Drawing.Size(76, 24)
        Me.ButtonValidateUserName.Text = "Save"
        '
        'GroupBox10
        '
        Me.GroupBox10.Location = New System.Drawing.Point(500, 320)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(470, 50)
        Me.GroupBox10.Text = "Temporary folder"
        '
        'Advanced_TemporaryDirectory
        '
        Me.Advanced_TemporaryDirectory.Location = New System.Drawing.Point(8, 20)
        Me.Advanced_TemporaryDirectory.Name = "Advanced_TemporaryDirectory"
        Me.Advanced_TemporaryDirectory.Size = New System.Drawing.Size(300, 20)
        '
        'SaveTechnicalParameters
        '
        Me.SaveTechnicalParameters.Location = New System.Drawing.Point(386, 18)
        Me.SaveTechnicalParameters.Name = "SaveTechnicalParameters"
        Me.SaveTechnicalParameters.Size = New System.Drawing.Size(76, 24)
        Me.SaveTechnicalParameters.Text = "Save"
        '
        'Containers
        '
        Me.Translation.Controls.Add(Me.Label1)
        Me.Translation.Controls.Add(Me.TextBox1)
        Me.Translation.Controls.Add(Me.ButtonStartEngine)
        Me.Translation.Controls.Add(Me.Button2)
        Me.Translation.Controls.Add(Me.Button5)
        Me.Translation.Controls.Add(Me.ButtonLockSource)
        Me.Translation.Controls.Add(Me.PanelResult)
        Me.Translation.Controls.Add(Me.PictureBoxWait)
        Me.Translation.Controls.Add(Me.ProgressBar4)
        Me.Translation.Controls.Add(Me.Label4)
        Me.Translation.Controls.Add(Me.ComboBoxTranslatorFront)
        Me.Translation.Controls.Add(Me.Label5)
        Me.Translation.Controls.Add(Me.ComboBoxFrom)
        Me.Translation.Controls.Add(Me.ButtonLeftRightLanguages)
        Me.Translation.Controls.Add(Me.Label6)
        Me.Translation.Controls.Add(Me.ComboBoxTo)
        Me.Translation.Controls.Add(Me.Memory_name)
        Me.Translation.Controls.Add(Me.CheckBoxPriorityLayout)
        Me.Translation.Controls.Add(Me.CheckBoxFragmentOnly)
        Me.Translation.Controls.Add(Me.ButtonAlert)
        Me.Translation.Controls.Add(Me.ButtonMessage)
        Me.Translation.Controls.Add(Me.Label7)
        Me.Translation.Controls.Add(Me.TextBoxFrom)
        Me.Translation.Controls.Add(Me.Label3)
        Me.Translation.Controls.Add(Me.TextBoxTo)
        Me.Translation.Controls.Add(Me.ButtonReplace)
        Me.Translation.Controls.Add(Me.ButtonReplaceSingle)
        Me.Translation.Controls.Add(Me.Label15)
        Me.Translation.Controls.Add(Me.InitialTextFrom)
        Me.Translation.Controls.Add(Me.ButtonCopyToTarget)
        Me.Translation.Controls.Add(Me.Label34)
        Me.Translation.Controls.Add(Me.ComboBoxFilterType)
        Me.Translation.Controls.Add(Me.Label35)
        Me.Translation.Controls.Add(Me.ComboBoxSortType)
        Me.Translation.Controls.Add(Me.InitialSizeUp)
        Me.Translation.Controls.Add(Me.InitialSizeDown)
        Me.Translation.Controls.Add(Me.TargetSizeUp)
        Me.Translation.Controls.Add(Me.TargetSizeDown)
        Me.Translation.Controls.Add(Me.ButtonImprovementReset)
        Me.Translation.Controls.Add(Me.ButtonAllGroup)
        Me.Translation.Controls.Add(Me.ButtonAllUnGroup)
        Me.Translation.Controls.Add(Me.DataGridView1)
        Me.Translation.Controls.Add(Me.SaveImprovement)
        Me.Translation.Controls.Add(Me.SaveImprovementAs)
        Me.Translation.Controls.Add(Me.ButtonSaveWork)
        Me.Translation.Controls.Add(Me.ButtonResumeWork)
        Me.Translation.Controls.Add(Me.ReBuildTarget)
        Me.Translation.Controls.Add(Me.ButtonResetLocalTM)
        Me.Translation.Controls.Add(Me.ButtonEditMemory)
        Me.Translation.Controls.Add(Me.Label2)
        Me.Translation.Controls.Add(Me.ComboBoxDefaultTM)
        Me.Translation.Controls.Add(Me.Label28)
        Me.Translation.Controls.Add(Me.LabelStatEngine)
        Me.Translation.Controls.Add(Me.Label29)
        Me.Translation.Controls.Add(Me.LabelStatCache)
        Me.Translation.Controls.Add(Me.Label30)
        Me.Translation.Controls.Add(Me.LabelStatNumber)
        Me.Translation.Controls.Add(Me.Label14)
        Me.Translation.Controls.Add(Me.LabelStatTM)
        Me.Translation.Controls.Add(Me.Button1)
        Me.Translation.Controls.Add(Me.Button3)
        Me.Translation.Controls.Add(Me.Button7)
        Me.Log.Controls.Add(Me.ListLog)
        Me.TranslationMemoryTab.Controls.Add(Me.Label31)
        Me.TranslationMemoryTab.Controls.Add(Me.ComboBoxSourceLanguage)
        Me.TranslationMemoryTab.Controls.Add(Me.Label32)
        Me.TranslationMemoryTab.Controls.Add(Me.ComboBoxTargetLanguage)
        Me.TranslationMemoryTab.Controls.Add(Me.Button8)
        Me.TranslationMemoryTab.Controls.Add(Me.ButtonTMPlus)
        Me.TranslationMemoryTab.Controls.Add(Me.ButtonTMMoins)
        Me.TranslationMemoryTab.Controls.Add(Me.ButtonTMUp)
        Me.TranslationMemoryTab.Controls.Add(Me.ButtonTMDown)
        Me.TranslationMemoryTab.Controls.Add(Me.Button4)
        Me.TranslationMemoryTab.Controls.Add(Me.ButtonTMReport)
        Me.TranslationMemoryTab.Controls.Add(Me.ProgressBarTMMgt)
        Me.TranslationMemoryTab.Controls.Add(Me.DataGridViewTM)
        Me.TranslationMemoryTab.Controls.Add(Me.Label33)
        Me.TranslationMemoryTab.Controls.Add(Me.TextBoxImprovementDatabaseDir)
        Me.TranslationMemoryTab.Controls.Add(Me.Button9)
        Me.Proxy.Controls.Add(Me.CheckProxyButton)
        Me.Proxy.Controls.Add(Me.AutoProxyInformations)
        Me.Advanced.Controls.Add(Me.Label11)
        Me.Advanced.Controls.Add(Me.ComboBoxTranslator)
        Me.Advanced.Controls.Add(Me.TabControlTranslator)
        Me.Advanced.Controls.Add(Me.GroupBox6)
        Me.Advanced.Controls.Add(Me.GroupBox13)
        Me.Advanced.Controls.Add(Me.GroupBox15)
        Me.Advanced.Controls.Add(Me.GroupBox16)
        Me.Advanced.Controls.Add(Me.GroupBox3)
        Me.Advanced.Controls.Add(Me.GroupBox10)
        Me.TabPageGoogle.Controls.Add(Me.Label23)
        Me.TabPageGoogle.Controls.Add(Me.ComboBoxGoogleTranslatorVersion)
        Me.TabPageGoogle.Controls.Add(Me.GroupBoxGoogleAPIWEB)
        Me.TabPageGoogle.Controls.Add(Me.GroupBoxGoogleAPIV2)
        Me.TabPageGoogle.Controls.Add(Me.Label12)
        Me.TabPageGoogle.Controls.Add(Me.TextBoxGooglebiletters)
        Me.TabPageGoogle.Controls.Add(Me.ButtonGoogleDiscoverLanguages)
        Me.TabPageGoogle.Controls.Add(Me.Advanced_Save)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.Label8)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.Advanced_InitialTag)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.Label9)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.Advanced_FinalTag)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.Label39)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.GoogleWebpacketsize)
        Me.GroupBoxGoogleAPIWEB.Controls.Add(Me.GoogleWebpacketsizetextvalue)
        Me.GroupBoxGoogleAPIV2.Controls.Add(Me.Label27)
        Me.GroupBoxGoogleAPIV2.Controls.Add(Me.GoogleClientKeyId)
        Me.GroupBoxGoogleAPIV2.Controls.Add(Me.Label40)
        Me.GroupBoxGoogleAPIV2.Controls.Add(Me.GoogleV2packetsize)
        Me.GroupBoxGoogleAPIV2.Controls.Add(Me.GoogleV2packetsizetextvalue)
        Me.TabPageMicrosoft.Controls.Add(Me.Label26)
        Me.TabPageMicrosoft.Controls.Add(Me.MicrosoftClientAppId)
        Me.TabPageMicrosoft.Controls.Add(Me.ButtonConsent)
        Me.TabPageMicrosoft.Controls.Add(Me.Label25)
        Me.TabPageMicrosoft.Controls.Add(Me.MSSeparator)
        Me.TabPageMicrosoft.Controls.Add(Me.Label10)
        Me.TabPageMicrosoft.Controls.Add(Me.MSpacketsize)
        Me.TabPageMicrosoft.Controls.Add(Me.MSpacketsizetextvalue)
        Me.TabPageMicrosoft.Controls.Add(Me.Label24)
        Me.TabPageMicrosoft.Controls.Add(Me.TextBoxMSbiletters)
        Me.TabPageMicrosoft.Controls.Add(Me.ButtonMicrosoftCheckLanguages)
        Me.TabPageMicrosoft.Controls.Add(Me.ButtonMSSave)
        Me.TabPage1.Controls.Add(Me.LabelEngineName)
        Me.GroupBox6.Controls.Add(Me.CheckBoxDocMemoryCache)
        Me.GroupBox6.Controls.Add(Me.CheckBoxTranslateNumbers)
        Me.GroupBox6.Controls.Add(Me.CheckBoxAppendImprovements)
        Me.GroupBox6.Controls.Add(Me.CheckBoxXmlPPt)
        Me.GroupBox13.Controls.Add(Me.CheckBoxPPTTranslateComments)
        Me.GroupBox13.Controls.Add(Me.CheckBoxPPTTranslateDiagrams)
        Me.GroupBox13.Controls.Add(Me.CheckBoxPPTTranslateCharts)
        Me.GroupBox13.Controls.Add(Me.CheckBoxPPTTranslateSlideMasters)
        Me.GroupBox13.Controls.Add(Me.CheckBoxPPTTranslateSlideLayouts)
        Me.GroupBox15.Controls.Add(Me.CheckBoxExcelTranslateComments)
        Me.GroupBox15.Controls.Add(Me.CheckBoxExcelTranslateDiagrams)
        Me.GroupBox15.Controls.Add(Me.CheckBoxExcelTranslateCharts)
        Me.GroupBox15.Controls.Add(Me.CheckBoxExcelTranslateDrawings)
        Me.GroupBox16.Controls.Add(Me.Label13)
        Me.GroupBox16.Controls.Add(Me.XmlSegments)
        Me.GroupBox16.Controls.Add(Me.Label22)
        Me.GroupBox16.Controls.Add(Me.XmlFragments)
        Me.GroupBox16.Controls.Add(Me.XmlParamValidate)
        Me.GroupBox3.Controls.Add(Me.TextBoxUserName)
        Me.GroupBox3.Controls.Add(Me.ButtonValidateUserName)
        Me.GroupBox10.Controls.Add(Me.Advanced_TemporaryDirectory)
        Me.GroupBox10.Controls.Add(Me.SaveTechnicalParameters)
        '
        'InitForm
        '
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1016, 718)
        Me.Name = "InitForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JalvaRio"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewTM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Advanced_InitialTag As System.Windows.Forms.TextBox
    Friend WithEvents Advanced_Save As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTranslator As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMSbiletters As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxCheckMemory As System.Windows.Forms.GroupBox
    Friend WithEvents Advanced_TemporaryDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents SaveTechnicalParameters As System.Windows.Forms.Button
    Friend WithEvents ButtonMicrosoftCheckLanguages As System.Windows.Forms.Button
    Friend WithEvents ButtonMSSave As System.Windows.Forms.Button
    Friend WithEvents LabelEngineName As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents MSSeparator As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxXmlPPt As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxTranslatorFront As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxGoogleTranslatorVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGoogleAPIV2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GoogleClientKeyId As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents MicrosoftClientAppId As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGoogleDiscoverLanguages As System.Windows.Forms.Button
    Friend WithEvents TextBoxGooglebiletters As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxDocMemoryCache As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTranslateNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TranslationMemoryTab As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTM As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxTargetLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSourceLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ButtonTMDown As System.Windows.Forms.Button
    Friend WithEvents ButtonTMUp As System.Windows.Forms.Button
    Friend WithEvents ButtonTMMoins As System.Windows.Forms.Button
    Friend WithEvents ButtonTMPlus As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents ButtonEditMemory As System.Windows.Forms.Button
    Friend WithEvents ButtonTMReport As System.Windows.Forms.Button
    Friend WithEvents ProgressBarTMMgt As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTipImprovement As System.Windows.Forms.ToolTip
    Friend WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ComboBoxTo As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFrom As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
End Class
