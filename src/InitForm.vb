' Sets up the main translation window and fills its controls from saved settings and global values
' when it loads. On load, the form connects the background worker's events and runs the program's
' initialisation, which returns whether the licence is valid. It then copies settings and globals
' into the controls and rebuilds the recent files list from a ";"-joined setting, which
' AddRecentfiles writes back. It fills the TM list through SetDefaultTM. The licence result is
' acted on last, after every control is filled. GetFilterIndex separately maps the file name in
' TextBox1 to an open dialog filter position built from GManagedFiles.
Imports System.Threading
Imports JalvaRio.Ecritureslog
Imports JalvaRio.Translation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with a Handles clause, and the
    ''' binding follows the field if another control is assigned to it.
    ''' </summary>
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FichierToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OuvrirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As ToolStripSeparator
    Friend WithEvents QuitterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÀproposdeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PanelResult As Panel
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents Button2 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Translation As TabPage
    Friend WithEvents LangagesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button7 As Button
    Friend WithEvents ProgressBar4 As System.Windows.Forms.ProgressBar
    Friend WithEvents Log As TabPage
    Friend WithEvents ListLog As ListView
    Friend WithEvents FileName As ColumnHeader
    Friend WithEvents Status As ColumnHeader
    Friend WithEvents ImageListFeu As System.Windows.Forms.ImageList
    Friend WithEvents Advanced As TabPage
    Friend WithEvents ToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdvancedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Button9 As Button
    Friend WithEvents ButtonStartEngine As Button
    Friend WithEvents TextBoxImprovementDatabaseDir As TextBox
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FAQToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents PaymentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Proxy As TabPage
    Friend WithEvents Button11 As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents Button12 As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Button13 As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents CheckProxyButton As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents AutoProxyInformations As TextBox
    Friend WithEvents TabControlTranslator As TabControl
    Friend WithEvents TabPageGoogle As TabPage
    Friend WithEvents TabPageMicrosoft As TabPage
    Friend WithEvents Label23 As Label
    Friend WithEvents GroupBoxGoogleAPIWEB As GroupBox
    Friend WithEvents Advanced_FinalTag As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ButtonImprovementReset As Button
    Friend WithEvents Label35 As Label
    Friend WithEvents ComboBoxFilterType As ComboBox
    Friend WithEvents ComboBoxSortType As ComboBox
    Friend WithEvents Label34 As Label
    Friend WithEvents TargetSizeDown As Button
    Friend WithEvents TargetSizeUp As Button
    Friend WithEvents InitialSizeDown As Button
    Friend WithEvents InitialSizeUp As Button
    Friend WithEvents PictureBoxWait As PictureBox
    Friend WithEvents SaveImprovementAs As Button
    Friend WithEvents LabelStatTM As Label
    Friend WithEvents LabelStatCache As Label
    Friend WithEvents LabelStatEngine As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents InitialTextFrom As TextBox
    Friend WithEvents TextBoxTo As TextBox
    Friend WithEvents TextBoxFrom As TextBox
    Friend WithEvents SaveImprovement As Button
    Friend WithEvents ButtonReplaceSingle As Button
    Friend WithEvents ButtonReplace As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents LabelStatNumber As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonAlert As Button
    Friend WithEvents ToolTipAlert As ToolTip
    Friend WithEvents ButtonMessage As Button
    Friend WithEvents TMActive As DataGridViewCheckBoxColumn
    Friend WithEvents TMName As DataGridViewTextBoxColumn
    Friend WithEvents TMSize As DataGridViewTextBoxColumn
    Friend WithEvents TMreview As DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxPriorityLayout As CheckBox
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents ButtonAllGroup As Button
    Friend WithEvents ButtonAllUnGroup As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxDefaultTM As Windows.Forms.ComboBox
    Friend WithEvents Memory_name As Label
    Friend WithEvents ButtonResumeWork As Button
    Friend WithEvents ButtonSaveWork As Button
    Friend WithEvents Group As DataGridViewImageColumn
    Friend WithEvents Initial_Text As DataGridViewTextBoxColumn
    Friend WithEvents Translated_Text As DataGridViewTextBoxColumn
    Friend WithEvents From As DataGridViewTextBoxColumn
    Friend WithEvents SaveTo As DataGridViewComboBoxColumn
    Friend WithEvents CheckBoxAppendImprovements As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents ButtonValidateUserName As Button
    Friend WithEvents TextBoxUserName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonResetLocalTM As Button
    Friend WithEvents ButtonLockSource As Button
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents CheckBoxPPTTranslateCharts As CheckBox
    Friend WithEvents CheckBoxPPTTranslateDiagrams As CheckBox
    Friend WithEvents CheckBoxPPTTranslateComments As CheckBox
    Friend WithEvents CheckBoxPPTTranslateSlideLayouts As CheckBox
    Friend WithEvents CheckBoxPPTTranslateSlideMasters As CheckBox
    Friend WithEvents CheckBoxFragmentOnly As CheckBox
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents CheckBoxExcelTranslateDrawings As CheckBox
    Friend WithEvents CheckBoxExcelTranslateComments As CheckBox
    Friend WithEvents CheckBoxExcelTranslateCharts As CheckBox
    Friend WithEvents CheckBoxExcelTranslateDiagrams As CheckBox
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents ButtonLeftRightLanguages As Button
    Friend WithEvents ReBuildTarget As Button
    Friend WithEvents ButtonConsent As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents ButtonCopyToTarget As Button
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents XmlFragments As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents XmlSegments As TextBox
    Friend WithEvents XmlParamValidate As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    ''' <summary>
    ''' Each packet-size track bar has a label next to it that shows its value as text;
    ''' InitForm_Load copies the stored value into both the bar and its label.
    ''' </summary>
    Friend WithEvents MSpacketsize As TrackBar
    Friend WithEvents MSpacketsizetextvalue As Label
    Friend WithEvents GoogleV2packetsizetextvalue As Label
    Friend WithEvents GoogleV2packetsize As TrackBar
    Friend WithEvents GoogleWebpacketsizetextvalue As Label
    Friend WithEvents GoogleWebpacketsize As TrackBar

    Private FileToTranslate As String
    Private myStatus As Boolean
    ''' <summary>
    ''' Win32 ShellExecute in its ANSI form, so strings are marshalled as ANSI; Win32 reports
    ''' success with a returned value greater than 32.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' The open dialog's filter (1-based) that holds the file in TextBox1, else the last one, "All Files".
    ''' </summary>
    Private Function GetFilterIndex() As Integer
        ' The filter string alternates description and pattern list, so after splitting on "|" the
        ' 0-based odd indexes hold the patterns, e.g. "Word|*.docx|Excel|*.xlsx;*.xls|All|*.*"
        ' gives six parts with patterns at 1, 3 and 5.
        Dim myFilters() As String = Split(GManagedFiles, "|")
        Dim i As Integer
        ' Step 2 visits only the pattern entries; without it, descriptions would be tested as
        ' patterns.
        For i = 1 To UBound(myFilters) Step 2
            ' One filter can list several patterns separated by ";", and each one is tried in
            ' turn.
            For Each myPattern As String In Split(myFilters(i), ";")
                ' Both sides are lowercased, so the match ignores case, and the first filter that
                ' matches wins; with the example string, "Report.XLS" matches "*.xls" at i = 3 and
                ' returns (3 + 1) / 2 = 2.
                If LCase(GetFileNameFromPath(TextBox1.Text)) Like LCase(myPattern) Then Return (i + 1) / 2
            Next
        Next
        ' When nothing matched, the last filter's 1-based position is returned; with six parts
        ' UBound is 5, giving (5 + 1) / 2 = 3.
        Return (UBound(myFilters) + 1) / 2
    End Function

    ''' <summary>
    ''' Puts the file first in the recent files list, which keeps at most MAX_RECENT files.
    ''' </summary>
    Private Sub AddRecentfiles(ByVal myFile As String)
        ' The new file goes on top without removing an earlier copy, so a file opened twice is
        ' listed twice.
        ToolStripComboBox1.Items.Insert(0, myFile)
        ' Trimming always removes the entry at position MAX_RECENT, so the oldest entries at the
        ' bottom are dropped until the count fits.
        While ToolStripComboBox1.Items.Count > MAX_RECENT
            ToolStripComboBox1.Items.RemoveAt(MAX_RECENT)
        End While
        ' The list is stored as one ";"-joined string, the same form that InitForm_Load splits
        ' when it rebuilds the combo box.
        My.Settings.Recentfiles = Join(ToolStripComboBox1.Items.Cast(Of String).ToArray, ";")
    End Sub

    ''' <summary>
    ''' Lists the TMs a correction can be saved to, with the stored default selected.
    ''' </summary>
    Private Sub SetDefaultTM()
        ' The stored default is a position in the list, not a TM name, so it only points to the
        ' right TM while myGetAllTMToSave returns the TMs in the same order.
        Dim myDefaultTM As Integer = My.Settings.DefaultTM
        Dim myTmToSave() As String = myGetAllTMToSave()
        Dim index As Integer = 0
        ComboBoxDefaultTM.Items.Clear()
        ' The loop stops at the first Nothing entry, so the array from myGetAllTMToSave must hold
        ' a Nothing after its last TM, or indexing runs past its end.
        While Not myTmToSave(index) Is Nothing
            ComboBoxDefaultTM.Items.Add(myTmToSave(index))
            index += 1
        End While
        ' A stored position beyond the filled list is ignored and leaves the combo box with no
        ' selection, e.g. default 3 with only two TMs.
        If myDefaultTM < ComboBoxDefaultTM.Items.Count Then ComboBoxDefaultTM.SelectedIndex = myDefaultTM
    End Sub
    ''' <summary>
    ''' Joins the translation worker, fills every control from the settings and passes the licence
    ''' gate: without a licence the window stays disabled behind the licence dialog.
    ''' </summary>
    Private Sub InitForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The worker's three events are connected before any other step, so they are in place
        ' before anything can start the worker.
        AddHandler wrkDeploy.DoWork, AddressOf wrk_DoWork
        AddHandler wrkDeploy.ProgressChanged, AddressOf wrk_ProgressChanged
        AddHandler wrkDeploy.RunWorkerCompleted, AddressOf wrk_RunWorkerCompleted

        ' The licence result is kept and acted on only at the end, so the controls are filled with
        ' their values even when the licence fails.
        Dim myLicenseOk As Boolean = JalvaRioInitialisation()

        Advanced_InitialTag.Text = GAdvanced_InitialTag
        Advanced_FinalTag.Text = GAdvanced_FinalTag
        TextBoxGooglebiletters.Text = My.Settings.biletters
        GoogleClientKeyId.Text = GGoogleClientKeyId
        ' A TrackBar throws ArgumentOutOfRangeException when Value is outside its Minimum to
        ' Maximum range, so the stored sizes must fit the designer's limits.
        GoogleV2packetsize.Value = My.Settings.GoogleV2packetsize
        GoogleWebpacketsize.Value = My.Settings.GoogleWebpacketsize
        ' The labels are filled from the bars after they are set, so they show the value the bar
        ' actually holds.
        GoogleV2packetsizetextvalue.Text = GoogleV2packetsize.Value.ToString
        GoogleWebpacketsizetextvalue.Text = GoogleWebpacketsize.Value.ToString
        ' Setting SelectedIndex to a stored number that exceeds the combo box's items throws, so
        ' these settings must match the item lists.
        ComboBoxGoogleTranslatorVersion.SelectedIndex = My.Settings.TranslatorVersion
        MicrosoftClientAppId.Text = GMicrosoftClientAppId
        ' Two separate separator settings are shown together in one box, joined by ";".
        MSSeparator.Text = My.Settings.MSSeparator & ";" & My.Settings.MSSeparator2
        MSpacketsize.Value = My.Settings.MSpacketsize
        MSpacketsizetextvalue.Text = MSpacketsize.Value.ToString
        TextBoxMSbiletters.Text = My.Settings.MSbiletters
        XmlSegments.Text = My.Settings.XmlSegments
        XmlFragments.Text = My.Settings.XmlFragments
        CheckBoxXmlPPt.Checked = My.Settings.XMLPpt
        CheckBoxPPTTranslateComments.Checked = My.Settings.PPTTranslateComments
        CheckBoxPPTTranslateDiagrams.Checked = My.Settings.PPTTranslateDiagrams
        CheckBoxPPTTranslateCharts.Checked = My.Settings.PPTTranslateCharts
        CheckBoxPPTTranslateSlideMasters.Checked = My.Settings.PPTTranslateSlideMasters
        CheckBoxPPTTranslateSlideLayouts.Checked = My.Settings.PPTTranslateSlideLayouts
        CheckBoxExcelTranslateComments.Checked = My.Settings.ExcelTranslateComments
        CheckBoxExcelTranslateDiagrams.Checked = My.Settings.ExcelTranslateDiagrams
        CheckBoxExcelTranslateCharts.Checked = My.Settings.ExcelTranslateCharts
        CheckBoxExcelTranslateDrawings.Checked = My.Settings.ExcelTranslateDrawings
        CheckBoxDocMemoryCache.Checked = My.Settings.DocMemoryCache
        CheckBoxTranslateNumbers.Checked = My.Settings.TranslateNumbers
        CheckBoxAppendImprovements.Checked = My.Settings.AppendImprovements
        CheckBoxFragmentOnly.Checked = My.Settings.FragmentOnly
        CheckBoxPriorityLayout.Checked = My.Settings.PriorityLayout
        ' The fragment-only option can only be changed while priority layout is checked, so this
        ' line must follow the one that restores priority layout.
        CheckBoxFragmentOnly.Enabled = CheckBoxPriorityLayout.Checked
        TextBoxUserName.Text = My.Settings.UserName
        Advanced_TemporaryDirectory.Text = GTempDir
        TextBoxImprovementDatabaseDir.Text = GImprovementDir
        ' Empty parts are skipped, so an empty setting or a doubled ";" adds no blank entry.
        For Each myFile As String In Split(My.Settings.Recentfiles, ";")
            If myFile <> "" Then ToolStripComboBox1.Items.Add(myFile)
        Next
        ' Both combo boxes always start on their first item; their choice is not restored from
        ' settings.
        ComboBoxFilterType.SelectedIndex = 0
        ComboBoxSortType.SelectedIndex = 0
        ComboBoxTranslator.SelectedIndex = My.Settings.Translator
        ' The TM list is rebuilt here after the translator is selected, and it replaces any items
        ' already in the combo box.
        SetDefaultTM()

        ' The alert and message buttons appear only when their global text is not empty.
        ButtonAlert.Visible = (Galertmessage <> "")
        ButtonMessage.Visible = (Gmessage <> "")

        If Not myLicenseOk Then
            ' Disabled once shown: under Mono a window disabled before it shows takes no input when enabled again.
            Me.BeginInvoke(Sub() Me.Enabled = False)
            ' An expired licence opens a renewal window; any other failure cause shows the
            ' myLicense window instead.
            If GLicenseKoCause = "expired" Then
                Dim myNag As New RenewLicense
                ' Both windows are shown modeless through Visible, so Load returns and the main
                ' form stays open but disabled behind them.
                myNag.Visible = True
            Else
                myLicense.Visible = True
            End If
        End If
    End Sub

End Class
