' Event handlers and helpers of the main form for choosing and opening the source file, searching
' and replacing in the translation grid, saving advanced settings and picking the
' translation-memory folder. Much of the state is shared with other parts of the form: the
' G-prefixed globals, My.Settings and the DataGridView1 columns "Initial_Text" and
' "Translated_Text". Changes to settings are written back with My.Settings.Save so they survive a
' restart. The memory helpers build a file name from the selected language pair, read its TM
' entries and fill the combo cells used by the grid's save-to column.
Imports System.Xml
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports Microsoft.Office.Core

Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a file picker that starts in the last used folder and offers the filters in
    ''' GManagedFiles. On OK it stores the chosen path, remembers its folder and clears the grid.
    ''' The path is added to the recent list only if the file exists and is not already listed.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripMenuItem.Click
        Dim myOpenFileDialog As New OpenFileDialog
        GInteractiveMode = True
        myOpenFileDialog.InitialDirectory = My.Settings.lasttranslatedir
        myOpenFileDialog.Filter = GManagedFiles
        myOpenFileDialog.FilterIndex = GetFilterIndex()
        myOpenFileDialog.RestoreDirectory = True
        If (myOpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            TextBox1.Text = myOpenFileDialog.FileName
            My.Settings.lasttranslatedir = GetPathFromPath(TextBox1.Text)

            DataGridView1.Rows.Clear()
            If FileExists(TextBox1.Text) Then
                If My.Settings.Recentfiles.IndexOf(TextBox1.Text) = -1 Then
                    AddRecentfiles(TextBox1.Text)
                End If
            End If
        End If
        ' Runs on both OK and Cancel, so any settings change made elsewhere is also saved here.
        My.Settings.Save()
    End Sub

    Private Sub InitForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Asks for confirmation only while workinprogress is set. Answering No sets e.Cancel and
        ' keeps the form open. Otherwise the close goes ahead.
        If workinprogress Then
            If (MsgBox("Work in progress, really quit without saving ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes) Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub QuitterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitterToolStripMenuItem.Click
        ' Application.Exit raises FormClosing for open forms, so the work-in-progress prompt above
        ' still gets the chance to cancel the exit.
        Application.Exit()
    End Sub

    Private Sub ÀproposdeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÀproposdeToolStripMenuItem.Click
        ' A new About box is created on every click rather than reusing an earlier one.
        myAboutBox1 = New AboutBox1()
        myAboutBox1.Activate()
        myAboutBox1.Visible = True
    End Sub


    ''' <summary>
    ''' Only raises the shared GCancel flag. Stopping any running work is left to code that checks
    ''' that flag.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Button2
        GCancel = True
    End Sub

    ''' <summary>
    ''' Opens the file from TextBox1 in the program for its type: Word, PowerPoint or Excel through
    ''' late-bound COM automation, and other types through ShellExecute. Any runtime error jumps to
    ''' myErr and is shown with myBugMsgBox.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        On Error GoTo myErr
        ' BUTTON 5

        Dim myDoc
        Dim myApp


        Dim extension As String
        Dim filetoopen As String
        Dim bilettername As String

        bilettername = GetBiletterFromLanguage(ComboBoxTo.SelectedItem)
        filetoopen = TextBox1.Text
        ' A path shorter than 5 characters cannot hold a name, a dot and a three-letter extension,
        ' so it is rejected along with missing files.
        If Len(filetoopen) < 5 Or Not (FileExists(filetoopen)) Then
            myWarningMsgBox("No File to open !!")
            Exit Sub
        End If
        ' Takes the last three characters, lower-cased. For "a.DOCX" (length 6) Mid starts at 4
        ' and gives "ocx". This is why "ocx", "ptx", "lsx" and "lsm" stand for .docx, .pptx, .xlsx
        ' and .xlsm.
        extension = LCase(Mid(filetoopen, Len(filetoopen) - 2, 3))
        Select Case extension
            Case "doc", "ocx"
                ' In the demo build, Word, OpenDocument text and spreadsheet, txt/xml and Excel
                ' files are blocked unless Translator is 2. The ppt(x) and odp cases have no such
                ' check.
                If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                    myWarningMsgBox("Demo version: select '.odp' or 'ppt(x)' file or select demo Engine")
                    Exit Sub
                End If
                ' The Office application is made visible and left open for the user. Neither the
                ' application nor the document is closed here.
                myApp = CreateObject("Word.Application")
                myDoc = myApp.Documents.Open(filetoopen)
                myApp.Visible = True
            Case "ppt", "ptx"
                myApp = CreateObject("Powerpoint.Application")
                myApp.Visible = True
                myDoc = myApp.Presentations.Open(filetoopen, MsoTriState.msoFalse)
                myApp.Visible = True
                myApp.WindowState = 1
            Case "odt", "ods"
                If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                    myWarningMsgBox("Demo version: select '.odp' or 'ppt(x)' file or select demo Engine")
                    Exit Sub
                End If
                Dim proc_id As Long = 0
                Call ShellExecute(proc_id, "Open", filetoopen, "", "", 10)
            Case "odp"
                Dim proc_id As Long = 0
                Call ShellExecute(proc_id, "Open", filetoopen, "", "", 10)
            Case "txt", "xml"
                If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                    myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Exit Sub
                End If
                Dim proc_id As Long = 0
                Call ShellExecute(proc_id, "Open", filetoopen, "", "", 10)
            Case "lsx", "lsm"
                If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                    myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Exit Sub
                End If
                myApp = CreateObject("Excel.Application")
                myDoc = myApp.Workbooks.Open(filetoopen)
                myApp.Visible = True

            Case Else
                myWarningMsgBox("Select '.doc(x)', '.ppt(x)', '.xls(xm)', '.od(tps)' or '.txt' file")
                Exit Sub

        End Select
        Exit Sub

myErr:
        myBugMsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Searches Translated_Text for the text in TextBoxFrom. Enter searches forward and Shift+Enter
    ''' searches backward, each starting next to the last hit stored in GSearch and wrapping around.
    ''' Rows whose cell is not visible are skipped.
    ''' </summary>
    Private Sub TextBoxFrom_EnterKey(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxFrom.KeyDown
        ' Rechercher
        If (e.KeyValue = Keys.Enter And e.Modifiers = Keys.None) Then
            Dim myRowIndex As Integer
            ' The first pass runs from just after the previous hit to the end of the grid. If
            ' nothing matches, the second loop restarts from row 0, which gives wrap-around. For
            ' example, with 10 rows and GSearch = 7 it checks rows 8 and 9, then rows 0 to 9.
            For myRowIndex = GSearch + 1 To DataGridView1.Rows.Count - 1
                If InStr(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text) > 0 And DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Translated_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Selected = True
                    ' GSearch stores the hit so that the next Enter continues after it.
                    GSearch = myRowIndex
                    Exit Sub
                End If
            Next myRowIndex
            For myRowIndex = 0 To DataGridView1.Rows.Count - 1
                If InStr(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text) > 0 And DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Translated_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Selected = True
                    GSearch = myRowIndex
                    Exit Sub
                End If
            Next myRowIndex
        End If

        If (e.KeyValue = Keys.Enter And e.Modifiers = Keys.Shift) Then
            Dim myRowIndex As Integer
            ' The backward pass mirrors the forward one. It checks rows GSearch-1 down to 0, then
            ' wraps to the last row.
            For myRowIndex = GSearch - 1 To 0 Step -1
                If InStr(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text) > 0 And DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Translated_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Selected = True
                    GSearch = myRowIndex
                    Exit Sub
                End If
            Next myRowIndex
            For myRowIndex = DataGridView1.Rows.Count - 1 To 0 Step -1
                If InStr(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text) > 0 And DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Translated_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Translated_Text").Selected = True
                    GSearch = myRowIndex
                    Exit Sub
                End If
            Next myRowIndex
        End If
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of the TextBoxFrom text with the TextBoxTo text in Translated_Text
    ''' across all rows. Unlike the search, it does not skip rows whose cell is not visible.
    ''' </summary>
    Private Sub ButtonReplace_Click(sender As Object, e As EventArgs) Handles ButtonReplace.Click
        Dim myRowIndex As Integer
        For myRowIndex = 0 To DataGridView1.Rows.Count - 1
            If InStr(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text) > 0 Then
                DataGridView1.Item("Translated_Text", myRowIndex).Value = Replace(DataGridView1.Item("Translated_Text", myRowIndex).Value, TextBoxFrom.Text, TextBoxTo.Text)
            End If
        Next myRowIndex
        Exit Sub
    End Sub
    ''' <summary>
    ''' Does the same replacement, but only in the currently selected cells, whatever column they
    ''' belong to.
    ''' </summary>
    Private Sub ButtonReplaceSingle_Click(sender As Object, e As EventArgs) Handles ButtonReplaceSingle.Click
        Dim myRowIndex As Integer
        Dim mySelectedCellCollection As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells

        For myRowIndex = 0 To mySelectedCellCollection.Count - 1
            If InStr(mySelectedCellCollection.Item(myRowIndex).Value, TextBoxFrom.Text) > 0 Then
                mySelectedCellCollection.Item(myRowIndex).Value = Replace(mySelectedCellCollection.Item(myRowIndex).Value, TextBoxFrom.Text, TextBoxTo.Text)
            End If
        Next myRowIndex
        Exit Sub
    End Sub

    ''' <summary>
    ''' For each selected cell, scans the myInitForm grid for rows whose Initial_Text equals that
    ''' cell's value and copies the value into their Translated_Text. When several rows match, all
    ''' of them are updated.
    ''' </summary>
    Private Sub ButtonCopyToTarget_Click(sender As Object, e As EventArgs) Handles ButtonCopyToTarget.Click
        Dim myRowIndex As Integer
        Dim myMatchRowIndex As Integer
        Dim mySelectedCellCollection As DataGridViewSelectedCellCollection = DataGridView1.SelectedCells

        For myRowIndex = 0 To mySelectedCellCollection.Count - 1
            For myMatchRowIndex = 0 To myInitForm.DataGridView1.Rows.Count - 1
                If myInitForm.DataGridView1.Item("Initial_Text", myMatchRowIndex).Value = mySelectedCellCollection.Item(myRowIndex).Value Then
                    myInitForm.DataGridView1.Item("Translated_Text", myMatchRowIndex).Value = mySelectedCellCollection.Item(myRowIndex).Value
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Answering No puts the controls back to the stored globals and settings and saves nothing.
    ''' Answering Yes commits the tags, key, packet sizes and language codes, then rebuilds both
    ''' language combos.
    ''' </summary>
    Private Sub Advanced_Save_Click(sender As Object, e As EventArgs) Handles Advanced_Save.Click
        ' save Advanced parameters

        If (MsgBox("Save modifications ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No) Then
            ' restore previous values
            Advanced_InitialTag.Text = GAdvanced_InitialTag
            Advanced_FinalTag.Text = GAdvanced_FinalTag
            TextBoxGooglebiletters.Text = My.Settings.biletters
            GoogleClientKeyId.Text = GGoogleClientKeyId
            GoogleV2packetsize.Value = My.Settings.GoogleV2packetsize
            GoogleWebpacketsize.Value = My.Settings.GoogleWebpacketsize
            ' The text labels next to the packet-size controls are refreshed so they match the
            ' restored values.
            GoogleV2packetsizetextvalue.Text = GoogleV2packetsize.Value.ToString
            GoogleWebpacketsizetextvalue.Text = GoogleWebpacketsize.Value.ToString
            Exit Sub
        End If

        GAdvanced_InitialTag = Advanced_InitialTag.Text
        GAdvanced_FinalTag = Advanced_FinalTag.Text
        GGoogleClientKeyId = GoogleClientKeyId.Text
        My.Settings.Advanced_InitialTag = GAdvanced_InitialTag
        My.Settings.Advanced_FinalTag = GAdvanced_FinalTag
        My.Settings.GoogleV2packetsize = GoogleV2packetsize.Value
        My.Settings.GoogleWebpacketsize = GoogleWebpacketsize.Value
        If TextBoxGooglebiletters.Text <> "" Then
            ' Ensures the code list ends with ";", so that "en;fr" is stored as "en;fr;". Empty
            ' text is left empty.
            If TextBoxGooglebiletters.Text.Substring(TextBoxGooglebiletters.Text.Length - 1, 1) <> ";" Then
                TextBoxGooglebiletters.Text = TextBoxGooglebiletters.Text + ";"
            End If
        End If
        My.Settings.biletters = TextBoxGooglebiletters.Text


        My.Settings.GoogleClientKeyId = GoogleClientKeyId.Text

        My.Settings.Save()

        ' reorder combobox
        Dim sourceLanguage As String = GetBiletterLanguage("from")
        Dim targetLanguage As String = GetBiletterLanguage("to")

        Dim i As Integer
        Dim mySplitValue As String()
        ReDim mySplitValue(200)

        i = 0
        ComboBoxFrom.Items.Clear()
        ComboBoxTo.Items.Clear()

        ' Set States in Combobox
        Select Case ComboBoxTranslator.SelectedIndex
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                ' The language list depends on the translator. Google and Lec share
                ' My.Settings.langages, while the Microsoft translator uses MSlangages. Entries
                ' are separated by ";".
                mySplitValue = Split(My.Settings.langages, ";")
            Case TranslatorChoice.MicrosoftTranslator
                mySplitValue = Split(My.Settings.MSlangages, ";")
        End Select

        ' Stops before the last element of the split. For "en=English;fr=French;" the split has 3
        ' pieces with UBound 2, so only entries 0 and 1 are added and the empty piece after the
        ' final ";" is skipped.
        While i < UBound(mySplitValue)
            ' The name follows the "=" of each entry. An entry without "=" would throw.
            ComboBoxFrom.Items.Add(Split(mySplitValue(i), "=")(1))
            ComboBoxTo.Items.Add(Split(mySplitValue(i), "=")(1))
            i += 1
        End While

        Dim myFromfound As Boolean = False
        Dim myTofound As Boolean = False
        i = 0

        ' Selects the item whose code matches the saved one. If codes repeat, the last match wins
        ' because the loop does not exit early.
        While i < UBound(mySplitValue)
            If GetBiletterFromLanguage(ComboBoxFrom.Items(i)) = sourceLanguage Then
                ComboBoxFrom.SelectedIndex = i
                myFromfound = True
            End If
            If GetBiletterFromLanguage(ComboBoxTo.Items(i)) = targetLanguage Then
                ComboBoxTo.SelectedIndex = i
                myTofound = True
            End If
            i += 1
        End While

        ' When the earlier language is no longer in the list, the first item is selected instead,
        ' provided the list is not empty.
        If myFromfound = False Then
            If ComboBoxFrom.Items.Count > 0 Then
                ComboBoxFrom.SelectedIndex = 0
            End If
        End If

        If myTofound = False Then
            If ComboBoxTo.Items.Count > 0 Then
                ComboBoxTo.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub AdvancedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdvancedToolStripMenuItem.Click
        TabControl1.SelectTab(4)
    End Sub

    ''' <summary>
    ''' Lets the user choose the translation-memory folder and stores it with a trailing backslash,
    ''' so that later concatenations such as GImprovementDir &amp; file name give a valid path.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim dlg As New FolderBrowserDialog
        GInteractiveMode = True
        dlg.RootFolder = System.Environment.SpecialFolder.Desktop
        dlg.Description = "Select a directory"
        dlg.ShowDialog()
        ' If the dialog is cancelled, SelectedPath is empty and GImprovementDir keeps its old
        ' value. That old value is still saved below and the memory indicator is refreshed.
        If Not dlg.SelectedPath = String.Empty Then
            GLastCouple = ""
            If Mid(dlg.SelectedPath, Len(dlg.SelectedPath), 1) = "\" Then
                TextBoxImprovementDatabaseDir.Text = dlg.SelectedPath
                GImprovementDir = dlg.SelectedPath
            Else
                TextBoxImprovementDatabaseDir.Text = dlg.SelectedPath & "\"
                GImprovementDir = dlg.SelectedPath & "\"
            End If
        End If


        ' Sauve modif
        My.Settings.improvementdir = GImprovementDir
        My.Settings.Save()

        MySet_Memory_name()
        dlg.Dispose()


    End Sub

    ''' <summary>
    ''' Builds the memory file name from the language pair, for example "en_to_fr_TMmgt.xml", and
    ''' sets Memory_name to "M" if that file exists in GImprovementDir, or to "S" if it does not.
    ''' </summary>
    Private Sub MySet_Memory_name()
        Dim mem As String
        mem = GetBiletterFromLanguage(ComboBoxFrom.Text) & "_to_" & GetBiletterFromLanguage(ComboBoxTo.Text) & "_TMmgt.xml"
        If FileExists(GImprovementDir & mem) Then
            Memory_name.Text = "M"
        Else
            Memory_name.Text = "S"
        End If
    End Sub

    ''' <summary>
    ''' A progress value of 0 only shows ProgressBar4. Any other value is written to the bar as its
    ''' position. The handler is not attached with Handles here, so it must be wired up with
    ''' AddHandler.
    ''' </summary>
    Private Sub wrk_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        If e.ProgressPercentage = 0 Then
            myInitForm.ProgressBar4.Visible = True
        Else
            myInitForm.ProgressBar4.Value = e.ProgressPercentage
        End If
    End Sub

    ''' <summary>
    ''' Returns the full path of the memory file for the selected pair. When both languages are the
    ''' same, it warns and returns "", which callers take to mean there is no file.
    ''' </summary>
    Private Function GetTMmgtFileNameFromTranslationPane() As String
        Dim myFilename As String = ""
        Dim myBiletterFrom As String = GetBiletterFromLanguage(ComboBoxFrom.Text)
        Dim myBiletterTo As String = GetBiletterFromLanguage(ComboBoxTo.Text)

        If myBiletterFrom = myBiletterTo Then
            myWarningMsgBox("Select different languages")
            Return myFilename
        End If

        myFilename = GImprovementDir & myBiletterFrom & "_to_" & myBiletterTo & "_TMmgt.xml"

        Return myFilename
    End Function

    ''' <summary>
    ''' Returns a 201-slot array of combo labels in which the first Nothing marks the end of the
    ''' list. Slot 0 is always "TM (local)".
    ''' </summary>
    Private Function myGetAllTMToSave() As String()
        Dim index As Integer
        Dim myTmToSave(200) As String
        Dim myTmUsed(200) As Boolean

        For index = 0 To UBound(myTmToSave) - 1
            myTmToSave(index) = Nothing
            myTmUsed(index) = False
        Next index

        myTmToSave(0) = "TM (local)"

        Dim myTmmgtFileName As String
        myTmmgtFileName = GetTMmgtFileNameFromTranslationPane()

        ' With an invalid language pair, only the local entry is returned.
        If myTmmgtFileName = "" Then
            Return myTmToSave
        Else
            If FileExists(myTmmgtFileName) Then
                ' load xml file
                Try
                    Dim oXmlDoc As XmlDocument = New XmlDocument()
                    ' With XmlResolver cleared, the loader does not fetch external resources such
                    ' as DTDs referenced by the file.
                    oXmlDoc.XmlResolver = Nothing
                    oXmlDoc.Load(myTmmgtFileName)

                    ' get every TM
                    Dim oElemList As XmlNodeList = oXmlDoc.DocumentElement.GetElementsByTagName("TM")
                    ' Each TM element that has at least one attribute gets the next label, "TM
                    ' (1)", "TM (2)" and so on. Elements without attributes get no slot and do not
                    ' advance the number.
                    index = 1
                    For Each oTMNode As XmlNode In oElemList
                        If oTMNode.Attributes.Count > 0 Then
                            myTmToSave(index) = "TM (" & index & ")"
                            index = index + 1
                        End If
                    Next oTMNode
                Catch ex As Exception
                Finally

                End Try
            Else
                ' When no memory file exists yet, a single "TM (STD)" entry follows the local one.
                myTmToSave(1) = "TM (STD)"
            End If
        End If

        Return myTmToSave
    End Function

    ''' <summary>
    ''' Builds a combo cell whose items are the labels from myGetAllTMToSave, in order. It stops at
    ''' the first Nothing, which is the end-of-list marker that function relies on.
    ''' </summary>
    Private Function mySetTMToSave() As DataGridViewComboBoxCell
        Dim index As Integer
        Dim cmb As New System.Windows.Forms.DataGridViewComboBoxCell

        Dim myTmToSave() As String = myGetAllTMToSave()
        ' Add value
        index = 0
        While Not myTmToSave(index) Is Nothing
            cmb.Items.Add(myTmToSave(index))
            index = index + 1
        End While

        Return cmb

    End Function

    ''' <summary>
    ''' The grid reuses its editing control, so the handler is removed before it is added. This
    ''' keeps a combo from firing the handler more than once per change. Editors that are not combo
    ''' boxes are ignored.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Dim cb As ComboBox = TryCast(e.Control, ComboBox)

        If Not cb Is Nothing Then
            RemoveHandler cb.SelectedIndexChanged, AddressOf DataGridView1ComboIndexChanged
            AddHandler cb.SelectedIndexChanged, AddressOf DataGridView1ComboIndexChanged
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen combo index for the row being edited. It goes into fSegmentSaveTo or
    ''' fStringSaveTo, depending on editIsSegment for that row, and is keyed by editString for the
    ''' row.
    ''' </summary>
    Private Sub DataGridView1ComboIndexChanged(sender As Object, e As EventArgs)
        Dim myCb As ComboBox = TryCast(sender, ComboBox)
        ' EditingControlDataGridView is reached through late binding on sender, so the sender must
        ' be the grid's combo editing control.
        Dim myDG As DataGridView = sender.EditingControlDataGridView
        Dim myCurrentCell As DataGridViewCell = myDG.CurrentCell

        If editIsSegment(myCurrentCell.RowIndex) Then
            fSegmentSaveTo(editString(myCurrentCell.RowIndex)) = myCb.SelectedIndex
        Else
            fStringSaveTo(editString(myCurrentCell.RowIndex)) = myCb.SelectedIndex
        End If
    End Sub

End Class
