''' <summary>
''' The main window driven as a user does: fields set, buttons clicked, the worker let finish.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own work directory.
    ''' </summary>
    Private ReadOnly myDir As String = NewWorkDir()

    ''' <summary>
    ''' Runs after every test: CloseMainWindow disposes the forms and the dialog timer, so the next
    ''' test opens a fresh window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ''' <summary>
    ''' Joins the lines with CRLF into note.txt and returns its path; each call overwrites the same
    ''' file.
    ''' </summary>
    Private Function NewNote(ByVal ParamArray lines() As String) As String
        File.WriteAllText(myDir & "note.txt", String.Join(vbCrLf, lines))
        Return myDir & "note.txt"
    End Function

    <Fact>
    Public Sub LicenceGateKeepsTheWindowDisabledUntilCancel()
        OpenMainWindow(myDir)
        Assert.False(myInitForm.Enabled)
        Assert.True(myLicense.Visible)

        ' Cancel switches to demo mode: DEMO_VERSION becomes 1, the title gets its suffix,
        ' Translator becomes 2 and the demo info form opens.
        myLicense.Cancel.PerformClick()

        Assert.True(myInitForm.Enabled)
        Assert.Equal(1, DEMO_VERSION)
        Assert.EndsWith("(DEMO VERSION)", myInitForm.Text)
        Assert.Equal(2, Settings.Translator)
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is FormDemoVersionInfo)
    End Sub

    <Fact>
    Public Sub RefusedLicenceEndsTheProgram()
        ' Settings are shared between tests, so the engine starts from a known value.
        Settings.Translator = 0
        OpenMainWindow(myDir)
        myLicense.LicenceNumber.Text = "ABCDE-12345"
        Dim myError As Exception = Nothing
        ' Exceptions thrown in Windows Forms event handlers on this thread are routed to
        ' Application.ThreadException rather than to the caller, so they are captured here to be
        ' asserted on.
        Dim myHandler As New Threading.ThreadExceptionEventHandler(Sub(s, e) myError = e.Exception)
        AddHandler Application.ThreadException, myHandler

        myLicense.Submit.PerformClick()

        ' Removed before the assertions so the handler does not outlive the test.
        RemoveHandler Application.ThreadException, myHandler
        Assert.Null(myError)   ' as the program closes, the dialog's demo switch meets no closed window
        Assert.True(myInitForm.IsDisposed)
        Assert.False(myLicense.Enabled)   ' no second message, the closed dialog is not enabled again
    End Sub

    <Fact>
    Public Sub StartTranslatesAndFillsTheGridStatisticsAndLog()
        OpenDemoWindow(myDir)

        StartTranslation(NewNote("Hello world", "Good morning"))

        ' Each segment takes two visible rows, both showing the source; the translation sits in
        ' the second row (indexes 1 and 3), and the first row's translation is empty.
        Assert.Equal({"Hello world", "Hello world", "Good morning", "Good morning"}, GridTexts("Initial_Text"))
        ' The demo engine reverses the source, so "Good morning" becomes "gninrom dooG".
        Assert.Equal(StrReverse("Good morning"), GridTexts("Translated_Text")(3))
        Assert.Equal("ENGINE", GridTexts("From")(3))
        Assert.Equal("100%", myInitForm.LabelStatEngine.Text)
        Assert.Equal("OK", myInitForm.ListLog.Items(0).SubItems(1).Text)
        ' The target is French here, hence the fr_ prefix on the output.
        Assert.True(File.Exists(myDir & "fr_note.txt"))
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesEveryTranslation()
        OpenDemoWindow(myDir)
        StartTranslation(NewNote("Hello world", "Good world"))

        ' "dlrow" is the reversed "world" in each translation, so "dlrow olleH" becomes "mundo
        ' olleH" and "dlrow dooG" becomes "mundo dooG"; the empty first rows stay Nothing.
        myInitForm.TextBoxFrom.Text = "dlrow"
        myInitForm.TextBoxTo.Text = "mundo"
        myInitForm.ButtonReplace.PerformClick()

        Assert.Equal({Nothing, "mundo olleH", Nothing, "mundo dooG"}, GridTexts("Translated_Text"))
    End Sub

    <Fact>
    Public Sub FilterKeepsTheMatchingSegments()
        OpenDemoWindow(myDir)
        ' With this box unchecked, each segment shows as one visible row, as the three-item list
        ' after the reset shows.
        myInitForm.CheckBoxPriorityLayout.Checked = False
        StartTranslation(NewNote("Hello world", "1 234", "Good morning"))

        ' Choosing the filter type applies it at once; only the all-digit segment stays visible.
        myInitForm.ComboBoxFilterType.SelectedItem = "Numeric"

        Assert.Equal({"1 234"}, GridTexts("Initial_Text"))
        myInitForm.ButtonImprovementReset.PerformClick()
        Assert.Equal({"Hello world", "1 234", "Good morning"}, GridTexts("Initial_Text"))
    End Sub

    <Fact>
    Public Sub SortOrdersTheFragmentsShownAlone()
        ' FragmentOnly also gives one row per segment, as the next assertion checks.
        Settings.FragmentOnly = True
        OpenDemoWindow(myDir)
        StartTranslation(NewNote("Hello world", "Good morning"))
        Assert.Equal({"Hello world", "Good morning"}, GridTexts("Initial_Text"))

        myInitForm.ComboBoxSortType.SelectedItem = "Alphabetic"
        ' With Alphabetic chosen, InitialSizeUp sorts ascending, so "Good morning" comes before
        ' "Hello world".
        myInitForm.InitialSizeUp.PerformClick()

        Assert.Equal({"Good morning", "Hello world"}, GridTexts("Initial_Text"))
    End Sub

    <Fact>
    Public Sub EditDialogEnterWritesTheTargetToTheGrid()
        OpenDemoWindow(myDir)
        StartTranslation(NewNote("Hello world"))
        myInitForm.DataGridView1.CurrentCell = myInitForm.DataGridView1.Item("Initial_Text", 1)
        ' DataGridViewCellEventArgs takes the column index first, so this double-clicks row 1, the
        ' row holding the first segment's translation.
        Raise(myInitForm.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 1))
        Dim myEdit As FormEditSegment = Application.OpenForms.OfType(Of FormEditSegment).Single

        ' No TM is listed, so this click must not stop the flow; any message box it raises is
        ' answered by the dialog timer.
        myEdit.ButtonEditSegmentSaveTargetInTM.PerformClick()   ' no TM listed
        myEdit.TextBoxEditSegmentTarget.Text = "Hola mundo"
        ' Enter closes the edit dialog, writes its target into row 1 of the grid and enables the
        ' main window again.
        Raise(myEdit, "ProcessDialogKey", Keys.Enter)

        Assert.Equal("Hola mundo", myInitForm.DataGridView1.Item("Translated_Text", 1).Value)
        Assert.True(myInitForm.Enabled)
    End Sub

    <Fact>
    Public Sub SaveToTmWritesTheEditedTranslation()
        OpenDemoWindow(myDir)
        StartTranslation(NewNote("Hello world"))

        myInitForm.DataGridView1.Item("Translated_Text", 1).Value = "Hola mundo"
        ' Writes a local TM named from the language pair and the document name under TM/LocalTMs;
        ' the edited row is stored as <r>, with <rold> recorded as (new).
        myInitForm.SaveImprovement.PerformClick()

        Dim myTM As String = File.ReadAllText(myDir & "TM/LocalTMs/en_to_fr_LocalTM_note.txt.xml")
        Assert.Contains("<r>Hola mundo</r>", myTM)
        Assert.Contains("<rold>(new)</rold>", myTM)
    End Sub

    <Fact>
    Public Sub SavedWorkIsResumedInTheGrid()
        OpenDemoWindow(myDir)
        StartTranslation(NewNote("Hello world", "Good morning"))
        myInitForm.DataGridView1.Item("Translated_Text", 3).Value = "Buenos dias"

        ' Saving, clearing the grid and resuming must bring back both the edited row and the
        ' engine's rows; the save file is gone after the resume.
        myInitForm.ButtonSaveWork.PerformClick()
        myInitForm.DataGridView1.Rows.Clear()
        myInitForm.ButtonResumeWork.PerformClick()

        Assert.Equal("Buenos dias", GridTexts("Translated_Text")(3))
        Assert.Equal(StrReverse("Hello world"), GridTexts("Translated_Text")(1))
        Assert.False(File.Exists(GetSaveWorkFileFromFile(myDir & "note.txt")))
    End Sub

    <Fact>
    Public Sub RebuildWritesTheEditedGridIntoTheTarget()
        OpenDemoWindow(myDir)
        StartTranslation(MakePackage(myDir & "deck.odp", "content.xml", ODT_CONTENT))

        myInitForm.DataGridView1.Item("Translated_Text", 3).Value = "Buenos dias"
        ' Rebuild writes fr_deck.odp from the grid, so its content.xml holds the edited text for
        ' one segment and the reversed engine output for the other.
        myInitForm.ReBuildTarget.PerformClick()

        Dim myResult As String = ReadPart(myDir & "fr_deck.odp", "content.xml")
        Assert.Contains("<text:p>Buenos dias</text:p>", myResult)
        Assert.Contains("<text:p>" & StrReverse("Hello world") & "</text:p>", myResult)
    End Sub

    <Fact>
    Public Sub TmPageSavesItsList()
        OpenDemoWindow(myDir)
        myInitForm.TabControl1.SelectTab("TM")
        myInitForm.ComboBoxSourceLanguage.SelectedItem = "English"
        myInitForm.ComboBoxTargetLanguage.SelectedItem = "Spanish"
        ' This row is added while the pair is English to Spanish, so it must not reach the English
        ' to French list.
        myInitForm.DataGridViewTM.Rows.Add(True, myDir & "es.xml", "0", "0")
        ' The memory button of the document's pair (English to French), with no list yet, starts
        ' that list with its own TM alone
        myInitForm.TabControl1.SelectTab("Translation")
        myInitForm.ButtonEditMemory.PerformClick()
        Assert.DoesNotContain("es.xml", File.ReadAllText(myDir & "TM/en_to_fr_TMmgt.xml"))

        myInitForm.ComboBoxTargetLanguage.SelectedItem = "French"
        myInitForm.DataGridViewTM.Rows.Add(True, myDir & "one.xml", "0", "0")
        myInitForm.DataGridViewTM.Rows.Add(False, myDir & "two.xml", "0", "0")

        ' Saves the list for English to French: checked rows are written with active="YES" and
        ' unchecked rows as a plain <TM> entry.
        myInitForm.Button4.PerformClick()

        Dim myList As String = File.ReadAllText(myDir & "TM/en_to_fr_TMmgt.xml")
        Assert.Contains("<TM active=""YES"">" & myDir & "one.xml</TM>", myList)
        Assert.Contains("<TM>" & myDir & "two.xml</TM>", myList)
        Assert.Equal("M", myInitForm.Memory_name.Text)
    End Sub

    <Fact>
    Public Sub OpenDocumentButtonOpensOfficeDocumentsWithoutError()
        OpenDemoWindow(myDir)
        For Each myFile As String In {"a.docx", "b.pptx", "c.xlsx"}
            ' Each package holds only an empty content-types part; DialogsAnswered counts the
            ' modal forms the timer answered, so 0 means Button5 raised no message box for any of
            ' the three formats.
            MakePackage(myDir & myFile, "[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""/>")
            myInitForm.TextBox1.Text = myDir & myFile
            myInitForm.Button5.PerformClick()
            Application.DoEvents()
        Next

        Assert.Equal(0, DialogsAnswered)
    End Sub

    <Fact>
    Public Sub LockButtonLocksTheDocumentUntilThePickedDate()
        OpenDemoWindow(myDir)
        myInitForm.TextBox1.Text = NewNote("Hello world")

        ' The lock dialog is answered by the helper timer with tomorrow's date, which LockFile
        ' then reads back as a long date string.
        myInitForm.ButtonLockSource.PerformClick()

        Dim myLock As New LockFile(myDir & "note.txt")
        Assert.True(myLock.IsLocked())
        Assert.Equal(Date.Today.AddDays(1).ToLongDateString, myLock.LockUntil)
    End Sub

    <Fact>
    Public Sub LanguageButtonsLoadTheListsFromTheServices()
        ' The test changes persisted language settings, so they are kept here and restored and
        ' saved in the Finally block.
        Dim myLanguages As String = Settings.langages
        Dim myBiletters As String = Settings.biletters
        Dim myMSLanguages As String = Settings.MSlangages
        Dim myMSBiletters As String = Settings.MSbiletters
        Dim mySaved() As Object = {Settings.MSSeparator, Settings.MSSeparator2, Settings.MicrosoftClientAppId, Settings.languagefrom, Settings.languageto, Settings.MSlanguagefrom, Settings.MSlanguageto}
        Try
            OpenDemoWindow(myDir)
            myInitForm.TabControl1.SelectTab("Advanced")
            myInitForm.TabControlTranslator.SelectTab("TabPageGoogle")
            ' With a key set, discovery stores the languages as code=name pairs and fills
            ' ComboBoxFrom with the names alone.
            GGoogleClientKeyId = "my-key"
            myInitForm.ButtonGoogleDiscoverLanguages.PerformClick()
            Assert.Equal("en=English;es=Spanish;", Settings.langages)
            Assert.Equal({"English", "Spanish"}, myInitForm.ComboBoxFrom.Items.Cast(Of String))

            myInitForm.TabControlTranslator.SelectTab("TabPageMicrosoft")
            GMicrosoftClientAppId = "my-consent-code"
            myInitForm.ButtonMicrosoftCheckLanguages.PerformClick()
            Assert.Equal("en=English;es=Spanish;", Settings.MSlangages)

            ' The separator text is split on ";"; with no ";", the whole text becomes the first
            ' separator and the second is empty.
            myInitForm.MSSeparator.Text = "<br>"   ' one separator, no ";"
            myInitForm.ButtonMSSave.PerformClick()
            Assert.Equal({"<br>", ""}, {Settings.MSSeparator, Settings.MSSeparator2})

            ' Codes longer than two letters
            Settings.MSlangages = "en=English;zh-CHS=Chinese Simplified;"
            ' Choosing translator index 1 reloads ComboBoxFrom from MSlangages, keeping longer
            ' codes such as zh-CHS whole, so the name maps back to the full code.
            myInitForm.ComboBoxTranslator.SelectedIndex = 1
            Assert.Equal({"English", "Chinese Simplified"}, myInitForm.ComboBoxFrom.Items.Cast(Of String))
            Assert.Equal("zh-CHS", GetBiletterFromLanguage("Chinese Simplified"))
        Finally
            Settings.MSSeparator = mySaved(0)
            Settings.MSSeparator2 = mySaved(1)
            Settings.MicrosoftClientAppId = mySaved(2)
            Settings.languagefrom = mySaved(3)
            Settings.languageto = mySaved(4)
            Settings.MSlanguagefrom = mySaved(5)
            Settings.MSlanguageto = mySaved(6)
            Settings.langages = myLanguages
            Settings.biletters = myBiletters
            Settings.MSlangages = myMSLanguages
            Settings.MSbiletters = myMSBiletters
            ' Persists the restored values so later tests and runs see the original lists.
            Settings.Save()
        End Try
    End Sub

End Class
