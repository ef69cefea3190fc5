' Runs one translation in a background worker and then lets the user review and save the result.
' ThreadFileToTranslate resets the grid, stores the file name and mode in shared fields and starts
' ModuleDOS.wrkDeploy. The DoWork-shaped handler translates the stored file. The
' RunWorkerCompleted-shaped handler logs each file's status and picks a traffic-light image. For a
' single file, it also fills the parallel editString/editIsSegment lists, which
' DisplayImprovementList turns into grid rows. The save handlers copy grid edits back with
' SaveeditString, and CallSaveImprovements checks the language pair and extension before saving;
' the other handlers keep language choices, the resume button and the search boxes in step.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Web
Imports System.Xml.XPath

Partial Public Class InitForm
    Inherits System.Windows.Forms.Form


#Region "Life cycle "


    ''' <summary>
    ''' Rebuilds the grid from the edit list, one row per entry. Column 0 holds an icon, 1 the
    ''' initial text, 2 the translated text, "From" the origin of the translation, and 4 a save-to
    ''' combo box. Each entry indexes either the segment arrays or the string arrays, depending on
    ''' editIsSegment.
    ''' </summary>
    Private Sub DisplayImprovementList()
        Dim cellule As New DataGridViewComboBoxCell
        Dim row As DataGridViewRow
        Dim myArray() As String
        DataGridView1.Rows.Clear()

        Dim i As Integer = 0
        ' Stops at the first -1, so the list must end with -1 or the index runs past the filled
        ' entries.
        Do While (editString(i) <> -1)
            If (editIsSegment(i) = True) Then
                ' Nothing holds the places of the icon and the combo columns; both are filled in
                ' after the row exists.
                myArray = {Nothing, mySegments(editString(i)), fSegment(editString(i)), myGetFromSegment(editString(i)), Nothing}
            Else
                myArray = {Nothing, myStrings(editString(i)), fString(editString(i)), myGetFromString(editString(i)), Nothing}
            End If
            ' Row i matches entry i only because the grid was cleared above and exactly one row is
            ' added per entry.
            ModuleDOS.myInitForm.DataGridView1.Rows.Add(myArray)

            'Call initialiser la cellule de combobox, avec les entetes de combobox
            cellule = mySetTMToSave()
            'Maintenant, je mets la valeur de la cellule dans la ComboBox
            If (editIsSegment(i) = True) Then
                ' The stored save-to value is used as an index into the items from mySetTMToSave,
                ' so it must lie within that item count.
                cellule.Value = cellule.Items(fSegmentSaveTo(editString(i)))
            Else
                cellule.Value = cellule.Items(fStringSaveTo(editString(i)))
            End If

            ' Si condensé 
            cellule.FlatStyle = FlatStyle.Flat
            ' The white combo background goes to the level the layout puts first: strings in
            ' priority layout, segments otherwise.
            If (editIsSegment(i) = True) Then
                If (WasPriorityLayout = False) Then cellule.Style.BackColor = Color.White
            Else
                If (WasPriorityLayout = True) Then cellule.Style.BackColor = Color.White
            End If
            ' Replaces the default cell in column 4 with the configured combo cell.
            ModuleDOS.myInitForm.DataGridView1.Rows(i).Cells(4) = cellule

            row = Me.DataGridView1.Rows(i)

            ' The arrow points down in priority layout and right otherwise. The "m" icon marks a
            ' segment linked to more than one string: links (3,5) get the "m" arrow, while links
            ' (4,4) get the plain one.
            If (editIsSegment(i) = True) Then
                If (WasPriorityLayout = True) Then
                    If mySegmentsLinks(editString(i))(0) <> mySegmentsLinks(editString(i))(1) Then
                        row.Cells(0).Value = My.Resources.bullet_arrow_downm
                    Else
                        row.Cells(0).Value = My.Resources.bullet_arrow_down
                    End If
                Else
                    If mySegmentsLinks(editString(i))(0) <> mySegmentsLinks(editString(i))(1) Then
                        row.Cells(0).Value = My.Resources.bullet_arrow_rightm
                    Else
                        row.Cells(0).Value = My.Resources.bullet_arrow_right
                    End If
                End If
            Else
                row.Cells(0).Value = My.Resources.bullet_arrow_white
                ' Without priority layout, string rows stay in the grid but are hidden, so only
                ' segment rows show.
                If (WasPriorityLayout = False) Then row.Visible = False
            End If

            ' Any negative index other than the -1 terminator gets no colouring.
            If editString(i) >= 0 Then
                ' The level shown second (segments in priority layout, strings otherwise) gets
                ' gray text and the alternating background; the first level keeps the default
                ' background.
                If (editIsSegment(i) = True) Then
                    If (WasPriorityLayout = True) Then
                        row.Cells("Initial_text").Style.ForeColor = Color.Gray
                        row.Cells("Translated_Text").Style.ForeColor = Color.Gray
                    End If
                    If (WasPriorityLayout = True) Then
                        row.Cells(0).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells(1).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells("From").Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells(4).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                    Else
                        row.Cells(0).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells(1).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells("From").Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells(4).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                    End If

                Else
                    If (WasPriorityLayout = False) Then
                        row.Cells("Initial_text").Style.ForeColor = Color.Gray
                        row.Cells("Translated_Text").Style.ForeColor = Color.Gray
                    End If

                    If (WasPriorityLayout = False) Then
                        row.Cells(0).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells(1).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells("From").Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                        row.Cells(4).Style.BackColor = DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                    Else
                        row.Cells(0).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells(1).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells("From").Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                        row.Cells(4).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                    End If
                End If

            End If

            row = Me.DataGridView1.Rows(i)
            ' The length check keeps Substring(0, 2) from throwing on origins shorter than two
            ' characters; values starting with "TM" are shaded green.
            If row.Cells("From").Value.ToString.Length >= 2 Then
                If row.Cells("From").Value.ToString.Substring(0, 2) = "TM" Then
                    row.Cells("From").Style.BackColor = Color.LightGreen
                End If
            End If
            i = i + 1
        Loop


    End Sub

    ''' <summary>
    ''' Runs after the worker finishes: it hides the wait indicators and shows the result panel. In
    ''' batch mode it only logs per-file results; for a single file it also builds the editable
    ''' list.
    ''' </summary>
    Private Sub wrk_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        'Deploiement complété
        Dim lvi As ListViewItem
        Dim myItem As Object
        Dim i As Integer

        PictureBoxWait.Visible = False
        ModuleDOS.myInitForm.ProgressBar4.Visible = False
        ModuleDOS.myInitForm.ProgressBar4.Value = 0

        PanelResult.Visible = True

        ' A positive GNbFileToTranslate means batch mode. Image 0 means every file succeeded,
        ' image 1 means none did, and image 2 means some did; for example, 3 OK out of 5 gives
        ' image 2.
        If (GNbFileToTranslate > 0) Then
            For Each myItem In GDirStatus
                lvi = New ListViewItem
                lvi.Text = GetFileNameFromPath(myItem(0))
                lvi.SubItems.Add(myItem(1))
                ModuleDOS.myInitForm.ListLog.Items.Add(lvi)
            Next
            If (GTranslateDirNbOK = GNbFileToTranslate) Then
                PanelResult.BackgroundImage = ImageListFeu.Images(0)
            ElseIf (GTranslateDirNbOK = 0) Then
                PanelResult.BackgroundImage = ImageListFeu.Images(1)
            Else
                ModuleDOS.myInitForm.PanelResult.BackgroundImage = ModuleDOS.myInitForm.ImageListFeu.Images(2)
            End If
            ' The counters are reset so the next batch starts from zero, and the grid is emptied
            ' because batch mode has no editable list.
            GTranslateDirNbOK = 0
            GNbFileToTranslate = 0
            ModuleDOS.myInitForm.DataGridView1.Rows.Clear()
        Else
            'Affichage du rapport d'execution
            lvi = New ListViewItem
            lvi.Text = GetFileNameFromPath(FileToTranslate)
            lvi.SubItems.Add(GStatus)
            ModuleDOS.myInitForm.ListLog.Items.Add(lvi)

            ' CANCELED is treated like OK: green light, statistics rounded to one decimal, and the
            ' review list is still built.
            If (GStatus = "OK" Or GStatus = "CANCELED") Then
                PanelResult.BackgroundImage = (ImageListFeu.Images(0))

                LabelStatEngine.Text = Math.Round(GStatengine, 1) & "%"
                LabelStatCache.Text = Math.Round(GStatcache, 1) & "%"
                LabelStatNumber.Text = Math.Round(GStatnumber, 1) & "%"
                LabelStatTM.Text = Math.Round(GStattm, 1) & "%"

                Dim NbEditString As Integer = 0
                Dim iString As Integer
                i = 0

                ' Walks the segments until the first Nothing, copying results into
                ' fSegment/fString. Each segment's entry is followed by one entry per string in
                ' its inclusive link range. Example: segment 0 with links (0,2) and segment 1 with
                ' links (3,3) give seg0, str0, str1, str2, seg1, str3, so NbEditString ends at 6.
                While mySegments(i) IsNot Nothing
                    ' Recupere les index du segment
                    fSegment(i) = ResultSegments(i)

                    ' The segment entry is left out only when FragmentOnly is set and the run used
                    ' priority layout; the strings are always listed.
                    If Not My.Settings.FragmentOnly Or Not WasPriorityLayout Then
                        editIsSegment(NbEditString) = True
                        editString(NbEditString) = i
                        NbEditString = NbEditString + 1
                    End If
                    iString = mySegmentsLinks(i)(0)
                    ' Both link bounds are inclusive; if the first is greater than the second, the
                    ' segment contributes no strings.
                    While iString <= mySegmentsLinks(i)(1)
                        fString(iString) = ResultStrings(iString)
                        editIsSegment(NbEditString) = False
                        editString(NbEditString) = iString
                        NbEditString = NbEditString + 1
                        iString = iString + 1
                    End While

                    i = i + 1
                End While
                DisplayImprovementList()
            Else
                ' On failure the statistics are zeroed and the red light (image 1) is shown.
                LabelStatEngine.Text = "0%"
                LabelStatCache.Text = "0%"
                LabelStatNumber.Text = "0%"
                LabelStatTM.Text = "0%"
                PanelResult.Visible = True
                PictureBoxWait.Visible = False
                PanelResult.BackgroundImage = (ImageListFeu.Images(1))
            End If
        End If

        ' Re-enables the controls that ButtonStartEngine_Click disabled before starting the
        ' worker.
        myEnableObjects()

    End Sub

    Private Sub wrk_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Runs on the worker thread and reads FileToTranslate and myStatus, which
        ' ThreadFileToTranslate sets before RunWorkerAsync.
        myTranslateFile(FileToTranslate, myStatus)
    End Sub

    ' Segmentation du texte (e text)
    Public Sub ThreadFileToTranslate(ByVal AFileToTranslate As String, ByVal Atype As Boolean)
        ' A -1 in the first slot empties the edit list, so a redraw before completion shows no
        ' rows.
        editString(0) = -1
        ModuleDOS.myInitForm.DataGridView1.Rows.Clear()
        ModuleDOS.myInitForm.ComboBoxFilterType.SelectedIndex = 0
        ModuleDOS.myInitForm.ComboBoxSortType.SelectedIndex = 0
        ModuleDOS.myInitForm.PictureBoxWait.Visible = True
        ModuleDOS.myInitForm.PanelResult.Visible = False
        PictureBoxWait.Visible = True
        ' These fields must be set before RunWorkerAsync because the worker reads them.
        ' RunWorkerAsync throws if the worker is still busy, which is why the start button
        ' disables the controls first.
        FileToTranslate = AFileToTranslate
        myStatus = Atype

        ModuleDOS.wrkDeploy.WorkerReportsProgress = True
        ' Start task
        ModuleDOS.wrkDeploy.RunWorkerAsync()
    End Sub

#End Region


#Region "Objects "
    ''' <summary>
    ''' Refuses to start when the file is locked under a different license. It asks before dropping
    ''' unsaved work, then starts an interactive run with mode True.
    ''' </summary>
    Private Sub ButtonStartEngine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartEngine.Click
        If (myIsTranslateFile(TextBox1.Text)) Then
            Dim myFileLock As New LockFile(TextBox1.Text)
            If myFileLock.IsLocked() Then
                If myFileLock.UserLicense <> GLicense Then
                    myBugMsgBox(myFileLock.LockMsgLock())
                    Exit Sub
                End If
            End If
        End If

        If (workinprogress = True) Then
            If (MsgBox("Work in progress, really quit without saving ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No) Then
                Exit Sub
            End If
        End If
        workinprogress = False

        GInteractiveMode = True
        ListLog.Items.Clear()

        ' FragmentOnly matters only together with priority layout, so its checkbox is enabled only
        ' then.
        If CheckBoxPriorityLayout.Checked = False Then
            CheckBoxFragmentOnly.Enabled = False
        Else
            CheckBoxFragmentOnly.Enabled = True
        End If
        myDisableObjects()
        ThreadFileToTranslate(TextBox1.Text, True)

    End Sub

    ''' <summary>
    ''' Swaps the source and target languages. ComboBoxTo_SelectedIndexChanged handles both combos,
    ''' so each assignment saves settings and recomputes GFrom/GTo. GInteractiveMode is cleared only
    ''' for the duration of the swap.
    ''' </summary>
    Private Sub ButtonLeftRightLanguages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLeftRightLanguages.Click
        Dim myIndex As Integer

        GInteractiveMode = False
        myIndex = ModuleDOS.myInitForm.ComboBoxFrom.SelectedIndex
        ModuleDOS.myInitForm.ComboBoxFrom.SelectedIndex = ModuleDOS.myInitForm.ComboBoxTo.SelectedIndex
        ModuleDOS.myInitForm.ComboBoxTo.SelectedIndex = myIndex
        GInteractiveMode = True

        ' The resume button turns red when a saved work file exists for the current path.
        If FileExists(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            ButtonResumeWork.ForeColor = Color.Red
        Else
            ButtonResumeWork.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Runs on a change in either language combo. It stores the selection, recomputes the
    ''' two-letter codes in GFrom/GTo, resets the default memory and refreshes the resume button.
    ''' </summary>
    Private Sub ComboBoxTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTo.SelectedIndexChanged, ComboBoxFrom.SelectedIndexChanged
        Dim i As Integer = 0

        MySet_Memory_name()
        saveSelectBiletters()

        ModuleDOS.GFrom = GetBiletterFromLanguage(ModuleDOS.myInitForm.ComboBoxFrom.Text)
        ModuleDOS.GTo = GetBiletterFromLanguage(ModuleDOS.myInitForm.ComboBoxTo.Text)
        SetDefaultTM()


        If FileExists(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            ButtonResumeWork.ForeColor = Color.Red
        Else
            ButtonResumeWork.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Google and Lec share one pair of stored indexes, while Microsoft has its own pair because it
    ''' uses a separate language list. A -1 (no selection) is never stored.
    ''' </summary>
    Private Sub saveSelectBiletters()
        Select Case My.Settings.Translator
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                If ComboBoxFrom.SelectedIndex >= 0 Then My.Settings.languagefrom = ComboBoxFrom.SelectedIndex
                If ComboBoxTo.SelectedIndex >= 0 Then My.Settings.languageto = ComboBoxTo.SelectedIndex
            Case TranslatorChoice.MicrosoftTranslator
                If ComboBoxFrom.SelectedIndex >= 0 Then My.Settings.MSlanguagefrom = ComboBoxFrom.SelectedIndex
                If ComboBoxTo.SelectedIndex >= 0 Then My.Settings.MSlanguageto = ComboBoxTo.SelectedIndex
        End Select
        My.Settings.Save()
    End Sub

    Private Sub setSelectBiletters()
        Select Case My.Settings.Translator
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                ' A stored index is applied only when the combo holds enough items, so a shorter
                ' list does not throw.
                If (ComboBoxFrom.Items.Count > My.Settings.languagefrom) Then ComboBoxFrom.SelectedIndex = My.Settings.languagefrom
                If (ComboBoxTo.Items.Count > My.Settings.languageto) Then ComboBoxTo.SelectedIndex = My.Settings.languageto
            Case TranslatorChoice.MicrosoftTranslator
                If (ComboBoxFrom.Items.Count > My.Settings.MSlanguagefrom) Then ComboBoxFrom.SelectedIndex = My.Settings.MSlanguagefrom
                If (ComboBoxTo.Items.Count > My.Settings.MSlanguageto) Then ComboBoxTo.SelectedIndex = My.Settings.MSlanguageto
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the code in a setting of "code=name" pairs separated by ';' and returns "Unknown"
    ''' when nothing matches.
    ''' </summary>
    Private Function GetLanguageFromBiletter(ByVal biletter As String) As Object
        Dim myResult As Object = "Unknown"
        Dim i As Integer = 0
        Dim myArray As String() = Nothing
        Dim myArray1 As String() = Nothing
        Dim myFound As Boolean = False

        Select Case My.Settings.Translator
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                myArray = Split(My.Settings.langages, ";")
            Case TranslatorChoice.MicrosoftTranslator
                myArray = Split(My.Settings.MSlangages, ";")

        End Select

        i = 0
        ' The loop stops before the last element after the split. Example: "en=English;fr=French;"
        ' splits into three parts with UBound 2, so parts 0 and 1 are checked and the empty tail
        ' is skipped.
        Do While (i < UBound(myArray))
            myArray1 = Split(myArray(i), "=")
            If biletter = myArray1(0) Then
                myResult = myArray1(1)
                ' Setting i to UBound makes the increment below end the loop after the first
                ' match.
                i = UBound(myArray)
            End If
            i = i + 1
        Loop

        Return myResult
    End Function

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Dim myProcess As New Process
        ' Opens the documentation setting through the shell; Dispose releases only the Process
        ' object, not the program it launched.
        myProcess.StartInfo.FileName = My.Settings.DocUrl
        myProcess.Start()
        myProcess.Dispose()
    End Sub

#End Region


#Region "Save Improved Document"

    'Save new translation Files
    Private Function CallSaveImprovements(ByVal myAs As String) As Object
        Dim ext As String
        Dim translateFile As String
        Dim FromCouple, ToCouple, from2to As String

        ' Returns True only when there are rows, a path of at least five characters, an unchanged
        ' language pair and a supported extension; only then does it call SaveImprovements.
        CallSaveImprovements = False
        If (DataGridView1.Rows.Count = 0) Then
            myInfoMsgBox("Nothing to Improve")
            Exit Function
        End If
        ' Resets the shared cancel flag and search position and marks the run as an improvement
        ' before any check can exit.
        ModuleDOS.GCancel = False    'GLOBAL
        ModuleDOS.GSearch = 0
        ModuleDOS.GImprovement = True
        PanelResult.Visible = False
        ListLog.Items.Clear()

        translateFile = TextBox1.Text
        If Len(translateFile) < 5 Then
            myInfoMsgBox("No File to improve")
            Exit Function
        End If

        FromCouple = GetBiletterLanguage("from")
        ToCouple = GetBiletterLanguage("to")
        from2to = FromCouple & "_to_" & ToCouple

        ' The pair must equal GLastCouple, so translated text is never saved under a language pair
        ' other than the one it was produced with.
        If (ModuleDOS.GLastCouple = from2to) Then
            ' Takes the last three characters in lower case, so "a.docx" gives "ocx", "b.xlsx"
            ' gives "lsx" and "c.pptx" gives "ptx".
            ext = LCase(Mid(translateFile, Len(translateFile) - 2, 3))
            Select Case ext
                Case "lsx", "lsm", "doc", "ocx", "odt", "ods", "txt"

                    ' With DEMO_VERSION 1, document, sheet and text types are refused unless the
                    ' Translator setting is 2; presentation types are always allowed.
                    If (ModuleDOS.DEMO_VERSION = 1 And My.Settings.Translator <> 2) Then
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        CallSaveImprovements = True
                    End If
                Case "ppt", "ptx", "odp"
                    CallSaveImprovements = True
                Case Else
                    myWarningMsgBox("Select '.doc(x)', '.od(tps)', '.ppt(x)', '.xls(xm)' or '.txt' file")
            End Select
        Else
            myInfoMsgBox("Don't modify initial or final languages before Improve translation")
        End If
        If (CallSaveImprovements = True) Then
            SaveImprovements(translateFile, myAs)
        End If
    End Function

    ''' <summary>
    ''' SaveeditString must run first so that grid edits reach the arrays being saved.
    ''' workinprogress is cleared whatever CallSaveImprovements returns.
    ''' </summary>
    Private Sub SaveImprovement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImprovement.Click
        myDisableObjects()
        SaveeditString()
        CallSaveImprovements("")
        myEnableObjects()
        workinprogress = False
    End Sub

    Private Sub SaveImprovementAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImprovementAs.Click
        ' Unlike the plain save, this path leaves the controls enabled while saving.
        SaveeditString()
        CallSaveImprovements("As")
        workinprogress = False
    End Sub
#End Region


#Region "Dropdown filemenu : quit"

    Private Sub FAQToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQToolStripMenuItem.Click
        Dim myProcess As New Process
        myProcess.StartInfo.FileName = My.Settings.FaqUrl
        myProcess.Start()
        myProcess.Dispose()
    End Sub

    ''' <summary>
    ''' Switching to a recent file asks before dropping unsaved work. It then updates the resume
    ''' button and lock icon and empties the grid, since its rows belong to the previous file.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        If (workinprogress = True) Then
            If (MsgBox("Work in progress, really quit without saving ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No) Then
                Exit Sub
            End If
        End If
        workinprogress = False

        TextBox1.Text = ToolStripComboBox1.SelectedItem

        If FileExists(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            ButtonResumeWork.ForeColor = Color.Red
        Else
            ButtonResumeWork.ForeColor = Color.Black
        End If

        ' The lock icon is updated only for files myIsTranslateFile accepts; for other files it
        ' keeps its previous image.
        If myIsTranslateFile(TextBox1.Text) Then
            Dim myFileLock As New LockFile(TextBox1.Text)
            If myFileLock.IsLocked() Then
                ButtonLockSource.BackgroundImage = My.Resources.Lock
            Else
                ButtonLockSource.BackgroundImage = My.Resources.Unlock
            End If
        End If

        'On vide la datagridview
        DataGridView1.Rows.Clear()
        FichierToolStripMenuItem.HideDropDown()
    End Sub


#End Region


#Region "Edit Initial and Translated_Text"
    ''' <summary>
    ''' Incremental search that selects the first row whose translated text contains the box's text.
    ''' InStr is 1-based, so a result above 0 means found, and an empty search matches row 0. When
    ''' nothing matches, the box turns red and bold and GSearch stays 0.
    ''' </summary>
    Private Sub TextBoxFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFrom.TextChanged
        Dim i As Integer = 0
        GSearch = 0
        While i < DataGridView1.Rows.Count
            If InStr(DataGridView1("Translated_Text", i).Value, TextBoxFrom.Text) > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells("Translated_Text")
                DataGridView1.Rows(i).Cells("Translated_Text").Selected = True
                GSearch = i
                TextBoxFrom.ForeColor = Color.Black
                ' Font styles are read-only, so a new Font is built: "And Not" removes bold and
                ' "Or" adds it.
                TextBoxFrom.Font = New System.Drawing.Font(TextBoxFrom.Font, TextBoxFrom.Font.Style And Not FontStyle.Bold)
                Exit Sub
            Else
                i = i + 1
            End If
        End While
        TextBoxFrom.ForeColor = Color.Red
        TextBoxFrom.Font = New System.Drawing.Font(TextBoxFrom.Font, TextBoxFrom.Font.Style Or FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Same search as TextBoxFrom_TextChanged, applied to the initial text, with the match row kept
    ''' in GInitialSearch.
    ''' </summary>
    Private Sub InitialTextFrom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialTextFrom.TextChanged
        Dim i As Integer = 0
        GInitialSearch = 0
        While i < DataGridView1.Rows.Count
            If InStr(DataGridView1("Initial_Text", i).Value, InitialTextFrom.Text) > 0 Then
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells("Initial_Text")
                DataGridView1.Rows(i).Cells("Initial_Text").Selected = True
                GInitialSearch = i
                InitialTextFrom.ForeColor = Color.Black
                InitialTextFrom.Font = New System.Drawing.Font(InitialTextFrom.Font, InitialTextFrom.Font.Style And Not FontStyle.Bold)
                Exit Sub
            Else
                i = i + 1
            End If
        End While
        InitialTextFrom.ForeColor = Color.Red
        InitialTextFrom.Font = New System.Drawing.Font(InitialTextFrom.Font, InitialTextFrom.Font.Style Or FontStyle.Bold)
    End Sub


#End Region


End Class
