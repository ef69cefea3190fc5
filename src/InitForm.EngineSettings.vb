' Handles the engine-settings part of the form: searching the grid's Initial_Text column from a
' text box, reporting which proxy the system would use, storing user, folder, engine and
' per-document options in My.Settings, and loading the language lists of the Google and Microsoft
' translation services. Language data travels as ";"-terminated strings of "code=Name" entries
' kept in My.Settings.langages and My.Settings.MSlangages. Whenever ComboBoxFrom and ComboBoxTo
' are refilled, the string is chosen by ComboBoxTranslator's index and split again. The search
' keeps its last hit in GInitialSearch between key presses. Most option handlers call
' My.Settings.Save at once, so a change persists even if the form is never closed normally.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter searches forward from the row after the last hit and Shift+Enter searches backward
    ''' from the row before it. Each direction wraps to the far end of the grid when nothing is
    ''' found, and the match is a case-sensitive substring test. For example, with 10 rows and
    ''' GInitialSearch = 7, Enter checks rows 8 and 9, then rows 0 to 9. Row 7 itself is reached
    ''' again only when no other visible row matches.
    ''' </summary>
    Private Sub InitialTextFrom_EnterKey(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles InitialTextFrom.KeyDown
        ' find the text in datagrid
        ' not visible rows are not searched
        If e.KeyValue = Keys.Enter And e.Modifiers = Keys.None Then
            ' Starting one past the previous hit is what lets repeated Enter presses step through
            ' successive matches instead of stopping on the same row.
            For myRowIndex As Integer = GInitialSearch + 1 To DataGridView1.Rows.Count - 1
                ' The match updates CurrentCell, the selection and GInitialSearch together, so the
                ' next key press continues from this row.
                If InStr(CStr(DataGridView1.Item("Initial_Text", myRowIndex).Value), InitialTextFrom.Text, CompareMethod.Binary) > 0 And DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Initial_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Selected = True
                    GInitialSearch = myRowIndex
                    Exit Sub
                End If
            Next

            ' Wrap-around pass over the whole grid, reached only when the rows after the last hit
            ' hold no match.
            For myRowIndex As Integer = 0 To DataGridView1.Rows.Count - 1
                If InStr(CStr(DataGridView1.Item("Initial_Text", myRowIndex).Value), InitialTextFrom.Text, CompareMethod.Binary) > 0 And DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Initial_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Selected = True
                    GInitialSearch = myRowIndex
                    Exit Sub
                End If
            Next

        End If

        ' The two key blocks cannot both act on one press, because the modifier tests exclude each
        ' other and a match leaves the method through Exit Sub.
        If e.KeyValue = Keys.Enter And e.Modifiers = Keys.Shift Then
            ' When GInitialSearch is 0, this loop runs no iteration, so the search starts directly
            ' at the last row in the loop below.
            For myRowIndex As Integer = GInitialSearch - 1 To 0 Step -1
                If InStr(CStr(DataGridView1.Item("Initial_Text", myRowIndex).Value), InitialTextFrom.Text, CompareMethod.Binary) > 0 And DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Initial_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Selected = True
                    GInitialSearch = myRowIndex
                    Exit Sub
                End If
            Next

            For myRowIndex As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                If InStr(CStr(DataGridView1.Item("Initial_Text", myRowIndex).Value), InitialTextFrom.Text, CompareMethod.Binary) > 0 And DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Visible = True Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(myRowIndex).Cells("Initial_Text")
                    DataGridView1.Rows(myRowIndex).Cells("Initial_Text").Selected = True
                    GInitialSearch = myRowIndex
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Asks the request's default proxy which URI it would use for a sample address. GetProxy
    ''' returns the destination itself when no proxy applies, and that case is reported as having no
    ''' proxy.
    ''' </summary>
    Private Sub CheckProxyButton_Click(sender As System.Object, e As System.EventArgs) Handles CheckProxyButton.Click

        Dim sample As String = "http://translate.google.com/translate_t"
        Dim request As HttpWebRequest = WebRequest.Create(sample)

        Dim proxy As IWebProxy = request.Proxy
        If Not (proxy Is Nothing) Then
            Dim proxyuri As Uri = proxy.GetProxy(request.RequestUri)
            ' Comparing with the original string detects the case where GetProxy handed back the
            ' destination unchanged.
            If proxyuri.OriginalString = sample Then
                AutoProxyInformations.Text = "Seems No proxy"
                Exit Sub
            End If
            AutoProxyInformations.Text = "Proxy URL:" & ControlChars.CrLf & proxyuri.AbsoluteUri.ToString()
        Else
            AutoProxyInformations.Text = ("No proxy is set on Web Browser")
        End If

    End Sub

    ''' <summary>
    ''' Starts whatever My.Settings.Payment holds, using the shell's default handler. Dispose only
    ''' frees the Process object and does not stop the started program.
    ''' </summary>
    Private Sub PaymentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PaymentToolStripMenuItem.Click
        Dim theprocess As New Process
        theprocess.StartInfo.FileName = My.Settings.Payment
        theprocess.Start()
        theprocess.Dispose()
    End Sub

    ''' <summary>
    ''' When no user name has been stored, the value in GLicense is returned instead.
    ''' </summary>
    Public Function GetUserName() As String
        If My.Settings.UserName = "" Then Return GLicense
        Return My.Settings.UserName
    End Function

    ''' <summary>
    ''' On Yes, the text box value is stored and saved. On No, the jump restores the text box from
    ''' the stored value, so the box never shows an unsaved name.
    ''' </summary>
    Private Sub ButtonValidateUserName_Click(sender As System.Object, e As System.EventArgs) Handles ButtonValidateUserName.Click
        Dim Reponse2 As MsgBoxResult = MsgBox("Confim New Username: " & TextBoxUserName.Text & " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If Reponse2 = MsgBoxResult.No Then
            GoTo Suite2
        End If

        My.Settings.UserName = TextBoxUserName.Text
        My.Settings.Save()
        Exit Sub
Suite2:
        TextBoxUserName.Text = My.Settings.UserName
    End Sub
    ''' <summary>
    ''' The global GTempDir and the stored setting are updated together on Yes. On No, the text box
    ''' is reset from GTempDir.
    ''' </summary>
    Private Sub SaveTechnicalParameters_Click(sender As System.Object, e As System.EventArgs) Handles SaveTechnicalParameters.Click
        Dim Reponse2 As MsgBoxResult = MsgBox("Confim ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If Reponse2 = MsgBoxResult.No Then
            GoTo Suite2
        End If
        GTempDir = Advanced_TemporaryDirectory.Text
        My.Settings.tempdir = GTempDir
        My.Settings.Save()
        Exit Sub
Suite2:
        Advanced_TemporaryDirectory.Text = GTempDir
    End Sub
    ''' <summary>
    ''' This handler and ComboBoxTranslator's handler set each other's index. The inequality guard
    ''' stops the exchange once both boxes agree.
    ''' </summary>
    Private Sub ComboBoxTranslatorFront_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxTranslatorFront.SelectedIndexChanged
        If Not ComboBoxTranslatorFront.SelectedIndex = ComboBoxTranslator.SelectedIndex Then
            ComboBoxTranslator.SelectedIndex = ComboBoxTranslatorFront.SelectedIndex
        End If

    End Sub
    ''' <summary>
    ''' Switching engine stores the index, shows the matching tab and rebuilds every language list
    ''' from that engine's "code=Name" string. The tab pages must therefore be in the same order as
    ''' the TranslatorChoice values.
    ''' </summary>
    Private Sub ComboBoxTranslator_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxTranslator.SelectedIndexChanged
        Dim list(200) As String
        Dim iCombo As Integer
        TabControlTranslator.SelectTab(ComboBoxTranslator.SelectedIndex)
        ComboBoxTranslatorFront.SelectedIndex = ComboBoxTranslator.SelectedIndex
        My.Settings.Translator = ComboBoxTranslator.SelectedIndex
        My.Settings.Save()

        ' Combobox initialisation
        iCombo = 0
        ' Clearing the items also drops the current selection, so selections are restored
        ' afterwards through setSelectBiletters.
        ComboBoxFrom.Items.Clear()
        ComboBoxTo.Items.Clear()

        Select Case ComboBoxTranslator.SelectedIndex
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                ' Each entry has the form "code=Name", and the name follows the "=" whatever the
                ' length of the code. The list ends with ";", so Split leaves an
                ' empty last element that the "< UBound" loop skips. For example,
                ' "en=English;fr=French;" gives three elements with UBound 2, so "English" and
                ' "French" are added.
                list = Split(My.Settings.langages, ";")
            Case TranslatorChoice.MicrosoftTranslator
                list = Split(My.Settings.MSlangages, ";")
        End Select

        While iCombo < UBound(list)
            ' Each entry read here must contain "=", otherwise indexing the split result with (1)
            ' fails.
            ComboBoxFrom.Items.Add(Split(list(iCombo), "=")(1))
            ComboBoxTo.Items.Add(Split(list(iCombo), "=")(1))
            iCombo += 1
        End While

        ' Called only after both boxes hold the new names, so the selection it sets refers to the
        ' rebuilt lists.
        setSelectBiletters()

        ' Menu for all translators + translator function editing
        iCombo = 0
        LangagesToolStripMenuItem.DropDownItems.Clear()
        ComboBoxSourceLanguage.Items.Clear()
        ComboBoxTargetLanguage.Items.Clear()
        ' The menu gets the whole "code=Name" entry, while the source and target editing boxes get
        ' only the name part.
        While iCombo < UBound(list)
            LangagesToolStripMenuItem.DropDownItems.Add(list(iCombo))
            ComboBoxSourceLanguage.Items.Add(Split(list(iCombo), "=")(1))
            ComboBoxTargetLanguage.Items.Add(Split(list(iCombo), "=")(1))
            iCombo += 1
        End While
    End Sub

    Private Sub Advanced_GotFocus(sender As System.Object, e As System.EventArgs) Handles Advanced.GotFocus
        TabControlTranslator.SelectTab(ComboBoxTranslator.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Loads the Microsoft language list in two requests. The first returns the codes as XML text
    ''' nodes, and the second returns one name per line. The two results are paired by position, so
    ''' the names must arrive in the same order as the codes.
    ''' </summary>
    Private Sub ButtonMicrosoftCheckLanguages_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMicrosoftCheckLanguages.Click
        Dim URL As String
        Dim i As Integer
        Dim biletters As String
        Dim MSlanguages As String

        Dim xmldoc As XmlDocument
        Dim xmlnode As XmlNodeReader
        Dim xmlString As String
        Dim MyString As String

        Dim HttpReq As HttpWebRequest
        Dim HttpResp As WebResponse
        Dim httpStream As System.IO.Stream
        Dim MyStreamReader As System.IO.StreamReader
        Dim MSlist(200) As String
        Dim oListLanguages(200) As String
        Dim oListLanguagesParameters(200) As String

        ' get MS language codes
        URL = "http://api.microsofttranslator.com/V2/Http.svc/GetLanguagesForTranslate?appId=" & GMicrosoftClientAppId
        ' Any failure in either request, the parsing or the list rebuild shows a message and sets
        ' myTranslationError. Settings saved before the failure, such as the code list, stay
        ' saved.
        Try
            HttpReq = HttpWebRequest.Create(URL)
            HttpReq.Method = "GET"
            HttpReq.ContentType = "text/xml"
            HttpResp = HttpReq.GetResponse()
            httpStream = HttpResp.GetResponseStream()
            MyStreamReader = New IO.StreamReader(httpStream, Encoding.UTF8)

            xmlString = MyStreamReader.ReadToEnd()
            HttpResp.Close()
            ' The response is entity-decoded before it is parsed as XML.
            xmlString = HttpUtility.HtmlDecode(xmlString)
            MyString = ""
            biletters = ""
            i = 0
            ' Load the XML
            xmldoc = New XmlDocument
            xmldoc.LoadXml(xmlString)

            ' Create the XmlNodeReader object
            ' that will be used to read the XML
            xmlnode = New XmlNodeReader(xmldoc)

            ' Read through the xml using the while loop
            ' and the Xmlreader object
            While xmlnode.Read
                ' Looking for text nodes
                If xmlnode.NodeType = XmlNodeType.Text Then
                    ' Each text node is taken as one language code, in document order. MSlist has
                    ' slots 0 to 200, so a 202nd code raises an index error that the Catch block
                    ' reports.
                    MyString = xmlnode.Value
                    ' For codes "en" and "fr", biletters becomes "en;fr;", with the same trailing
                    ' ";" format that ButtonMSSave_Click enforces.
                    biletters = biletters & MyString & ";"
                    MSlist(i) = MyString
                    i += 1

                End If


            End While

            ' The code list is stored before the second request is sent, so it is kept even if
            ' that request fails.
            TextBoxMSbiletters.Text = biletters
            My.Settings.MSbiletters = TextBoxMSbiletters.Text
            My.Settings.Save()

            ' get MS languages
            URL = "http://api.microsofttranslator.com/V1/Http.svc/GetLanguageNames?appId=" & GMicrosoftClientAppId & "&locale=en"
            Dim request2 = DirectCast(HttpWebRequest.Create(URL), HttpWebRequest)
            request2.Method = "GET"
            request2.ContentType = "text/xml"
            Dim response2 As WebResponse = request2.GetResponse()
            Dim stream As Stream = response2.GetResponseStream()
            Dim reader As New StreamReader(stream, Encoding.UTF8)

            MSlanguages = ""
            i = 0

            ' Line i of the response is paired with code MSlist(i). For example, codes "en" and
            ' "fr" with the lines "English" and "French" give "en=English;fr=French;". Lines
            ' beyond the number of codes pair with an empty slot and produce "=Name;".
            Do While reader.EndOfStream = False
                MSlanguages = MSlanguages & MSlist(i) & "=" & reader.ReadLine() & ";"
                i += 1
            Loop
            response2.Close()
            My.Settings.MSlangages = MSlanguages
            My.Settings.Save()

            ' Combobox initialisation
            i = 0
            ComboBoxFrom.Items.Clear()
            ComboBoxTo.Items.Clear()

            ' The lists are rebuilt for the engine currently selected, so the new Microsoft names
            ' appear only when that engine is selected. Otherwise, the Google list is shown again.
            Select Case ComboBoxTranslator.SelectedIndex
                Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                    oListLanguages = Split(My.Settings.langages, ";")
                Case TranslatorChoice.MicrosoftTranslator
                    oListLanguages = Split(My.Settings.MSlangages, ";")
            End Select


            While i < UBound(oListLanguages)
                ComboBoxFrom.Items.Add(Split(oListLanguages(i), "=")(1))
                ComboBoxTo.Items.Add(Split(oListLanguages(i), "=")(1))
                i += 1
            End While


            ' Reached only after both strings have been saved and the lists rebuilt.
            myInfoMsgBox("Languages loaded")
        Catch ex As Exception
            myBugMsgBox("Engine = Microsoft translator: Load Languages error: " & ex.Message)
            myTranslationError = True
        End Try

    End Sub

    ''' <summary>
    ''' Saves the Microsoft parameters on confirmation, then rebuilds the language lists and tries
    ''' to keep the user's source and target languages. On No, the controls are refilled from the
    ''' stored settings.
    ''' </summary>
    Private Sub ButtonMSSave_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMSSave.Click
        Dim Reponse2 As MsgBoxResult = MsgBox("Save modifications ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        Dim i As Integer
        Dim sourceLanguage As String
        Dim targetLanguage As String
        Dim ListLanguages(200) As String
        Dim TrouveSource, TrouveTarget As Boolean
        Dim alist(0 To 2) As String

        If Reponse2 = MsgBoxResult.No Then GoTo Suite
        ' The separator text holds two parts split by ";". Without a ";" the second separator is
        ' empty.
        alist = Split(MSSeparator.Text & ";", ";")
        ' For "x;y", alist(0) is "x" and alist(1) is "y". Any text after a second ";" is dropped.
        My.Settings.MSSeparator = alist(0)
        My.Settings.MSSeparator2 = alist(1)
        My.Settings.MSpacketsize = MSpacketsize.Value
        My.Settings.MicrosoftClientAppId = MicrosoftClientAppId.Text
        ' The stored refresh token is emptied on every confirmed save, even when the application
        ' id is unchanged.
        My.Settings.RefreshToken = ""
        GMicrosoftClientAppId = MicrosoftClientAppId.Text
        ' A trailing ";" is appended when missing, so the stored code list keeps the same format
        ' as the one built by ButtonMicrosoftCheckLanguages_Click. The length check avoids a
        ' Substring call at index -1 on an empty box.
        If TextBoxMSbiletters.Text <> "" Then
            If TextBoxMSbiletters.Text.Substring(TextBoxMSbiletters.Text.Length - 1, 1) <> ";" Then TextBoxMSbiletters.Text = TextBoxMSbiletters.Text & ";"
        End If
        My.Settings.MSbiletters = TextBoxMSbiletters.Text
        My.Settings.Save()

        ' The current codes are read before the boxes are cleared, because clearing loses the
        ' selection.
        sourceLanguage = GetBiletterLanguage("from")
        targetLanguage = GetBiletterLanguage("to")

        ' Combobox initialisation
        i = 0

        ComboBoxFrom.Items.Clear()
        ComboBoxTo.Items.Clear()

        Select Case ComboBoxTranslator.SelectedIndex
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                ListLanguages = Split(My.Settings.langages, ";")
            Case TranslatorChoice.MicrosoftTranslator
                ListLanguages = Split(My.Settings.MSlangages, ";")
        End Select

        While i < UBound(ListLanguages)
            ComboBoxFrom.Items.Add(Split(ListLanguages(i), "=")(1))
            ComboBoxTo.Items.Add(Split(ListLanguages(i), "=")(1))

            i += 1
        End While

        i = 0
        TrouveSource = False
        TrouveTarget = False
        ' Both boxes received one item per entry, so index i is valid in each. If several items
        ' map to the same code, the last one wins.
        While i < UBound(ListLanguages)
            If GetBiletterFromLanguage(ComboBoxFrom.Items(i)) = sourceLanguage Then
                ComboBoxFrom.SelectedIndex = i
                TrouveSource = True
            End If
            If GetBiletterFromLanguage(ComboBoxTo.Items(i)) = targetLanguage Then
                ComboBoxTo.SelectedIndex = i
                TrouveTarget = True
            End If
            i += 1
        End While
        ' When the previous language is not in the new list, the first item is selected, and an
        ' empty list is left with no selection.
        If Not TrouveSource Then
            If ComboBoxFrom.Items.Count > 0 Then
                ComboBoxFrom.SelectedIndex = 0
            End If
        End If
        If Not TrouveTarget Then
            If ComboBoxTo.Items.Count > 0 Then
                ComboBoxTo.SelectedIndex = 0
            End If
        End If

        Exit Sub
Suite:
        TextBoxMSbiletters.Text = My.Settings.MSbiletters
        MicrosoftClientAppId.Text = GMicrosoftClientAppId
        ' Rebuilds the "first;second" form that the save path splits apart.
        MSSeparator.Text = My.Settings.MSSeparator & ";" & My.Settings.MSSeparator2
        MSpacketsize.Value = My.Settings.MSpacketsize
    End Sub
    ''' <summary>
    ''' The Click event is raised after a CheckBox has toggled, so Checked already holds the new
    ''' state when it is stored.
    ''' </summary>
    Private Sub CheckBoxXmlPPt_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxXmlPPt.Click
        My.Settings.XMLPpt = CheckBoxXmlPPt.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxPPTTranslateComments_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxPPTTranslateComments.Click
        My.Settings.PPTTranslateComments = CheckBoxPPTTranslateComments.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxPPTTranslateCharts_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxPPTTranslateCharts.Click
        My.Settings.PPTTranslateCharts = CheckBoxPPTTranslateCharts.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxPPTTranslateDiagrams_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxPPTTranslateDiagrams.Click
        My.Settings.PPTTranslateDiagrams = CheckBoxPPTTranslateDiagrams.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxPPTTranslateSlideMasters_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxPPTTranslateSlideMasters.Click
        My.Settings.PPTTranslateSlideMasters = CheckBoxPPTTranslateSlideMasters.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxPPTTranslateSlideLayouts_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxPPTTranslateSlideLayouts.Click
        My.Settings.PPTTranslateSlideLayouts = CheckBoxPPTTranslateSlideLayouts.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxExcelTranslateComments_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxExcelTranslateComments.Click
        My.Settings.ExcelTranslateComments = CheckBoxExcelTranslateComments.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxExcelTranslateCharts_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxExcelTranslateCharts.Click
        My.Settings.ExcelTranslateCharts = CheckBoxExcelTranslateCharts.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxExcelTranslateDiagrams_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxExcelTranslateDiagrams.Click
        My.Settings.ExcelTranslateDiagrams = CheckBoxExcelTranslateDiagrams.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxExcelTranslateDrawings_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxExcelTranslateDrawings.Click
        My.Settings.ExcelTranslateDrawings = CheckBoxExcelTranslateDrawings.Checked
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' The setting is saved first, then SaveeditString and FilterSegments run in that order, so the
    ''' filtering happens with the new value already stored.
    ''' </summary>
    Private Sub CheckBoxFragmentOnly_Click(sender As Object, e As EventArgs) Handles CheckBoxFragmentOnly.Click
        My.Settings.FragmentOnly = CheckBoxFragmentOnly.Checked
        My.Settings.Save()
        SaveeditString()
        FilterSegments()
    End Sub
    Private Sub CheckBoxDocMemoryCache_Click(sender As Object, e As EventArgs) Handles CheckBoxDocMemoryCache.Click
        My.Settings.DocMemoryCache = CheckBoxDocMemoryCache.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on changes made in code. Turning priority layout off also unchecks
    ''' fragment-only. That programmatic change does not raise CheckBoxFragmentOnly's Click handler,
    ''' so FragmentOnly is stored here as well.
    ''' </summary>
    Private Sub CheckBoxPriorityLayout_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPriorityLayout.CheckedChanged
        My.Settings.PriorityLayout = CheckBoxPriorityLayout.Checked
        If CheckBoxPriorityLayout.Checked = False Then CheckBoxFragmentOnly.Checked = False
        My.Settings.FragmentOnly = CheckBoxFragmentOnly.Checked
        My.Settings.Save()
    End Sub
    Private Sub CheckBoxTranslateNumbers_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTranslateNumbers.CheckedChanged
        My.Settings.TranslateNumbers = CheckBoxTranslateNumbers.Checked
        My.Settings.Save()
    End Sub

    Private Sub CheckBoxAppendImprovements_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAppendImprovements.CheckedChanged
        My.Settings.AppendImprovements = CheckBoxAppendImprovements.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The index is stored as the version, and the matching group box is shown while the other is
    ''' hidden. Any other value leaves both group boxes as they were.
    ''' </summary>
    Private Sub ComboBoxGoogleTranslatorVersion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxGoogleTranslatorVersion.SelectedIndexChanged
        My.Settings.TranslatorVersion = ComboBoxGoogleTranslatorVersion.SelectedIndex
        My.Settings.Save()
        Select Case My.Settings.TranslatorVersion
            Case GoogleTranslatorVersion.MultipleTranslation
                GroupBoxGoogleAPIV2.Visible = True
                GroupBoxGoogleAPIWEB.Visible = False
            Case GoogleTranslatorVersion.OneTranslation
                GroupBoxGoogleAPIWEB.Visible = True
                GroupBoxGoogleAPIV2.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Loads the Google language list from one JSON response under "data.languages". Each element
    ''' supplies both the code and the name, so no pairing by position is needed.
    ''' </summary>
    Private Sub ButtonGoogleDiscoverLanguages_Click(sender As Object, e As EventArgs) Handles ButtonGoogleDiscoverLanguages.Click
        Dim URL As String
        Dim i As Integer
        Dim biletters As String
        Dim buffer As String
        Dim googleLanguages As String

        Dim GoogleList(200) As String
        Dim oListLanguages(200) As String
        Dim oListLanguagesParameters(200) As String

        ' get Google languages
        URL = "https://www.googleapis.com/language/translate/v2/languages?key=" & GGoogleClientKeyId & "&target=en"

        Try
            Dim HttpReq = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            HttpReq.Method = "GET"
            HttpReq.ContentType = "text/xml"
            Dim HttpResp As WebResponse = HttpReq.GetResponse()
            Dim httpStream As System.IO.Stream = HttpResp.GetResponseStream()
            Dim MyStreamReader As System.IO.StreamReader = New IO.StreamReader(httpStream, System.Text.Encoding.UTF8)
            Dim xmlString As String

            xmlString = MyStreamReader.ReadToEnd()
            HttpResp.Close()
            xmlString = HttpUtility.HtmlDecode(xmlString)
            buffer = ""
            biletters = ""
            googleLanguages = ""

            Dim obj As JObject = JObject.Parse(xmlString)

            ' get JSON result objects into a list
            Dim ListJTokens As JToken = obj.SelectToken("data.languages")


            ' An element with "language" set to "fr" and "name" set to "French" adds "fr;" to
            ' biletters and "fr=French;" to googleLanguages.
            For Each MyJToken As JToken In ListJTokens
                buffer = HttpUtility.HtmlDecode(MyJToken.SelectToken("language"))
                biletters = biletters & buffer & ";"
                GoogleList(i) = buffer
                googleLanguages = googleLanguages & buffer & "=" & HttpUtility.HtmlDecode(MyJToken.SelectToken("name")) & ";"
                i += 1

            Next

            TextBoxGooglebiletters.Text = biletters
            My.Settings.biletters = TextBoxGooglebiletters.Text
            ' Both strings are saved before the combo boxes are refilled, so the rebuild below
            ' reads the new list whenever a Google-based engine is selected.
            My.Settings.langages = googleLanguages
            My.Settings.Save()

            i = 0
            ComboBoxFrom.Items.Clear()
            ComboBoxTo.Items.Clear()

            Select Case ComboBoxTranslator.SelectedIndex
                Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                    oListLanguages = Split(My.Settings.langages, ";")
                Case TranslatorChoice.MicrosoftTranslator
                    oListLanguages = Split(My.Settings.MSlangages, ";")
            End Select

            ' The loop stops before the empty element left by the final ";", in the same way as
            ' the other rebuilds.
            While i < UBound(oListLanguages)
                ComboBoxFrom.Items.Add(Split(oListLanguages(i), "=")(1))
                ComboBoxTo.Items.Add(Split(oListLanguages(i), "=")(1))
                i += 1
            End While

            myInfoMsgBox("Languages loaded")
        Catch ex As Exception
            myBugMsgBox("Engine = Google translator: Load Languages error: " & ex.Message)
            myTranslationError = True
        End Try

    End Sub
    ''' <summary>
    ''' Builds the memory file path from the source and target codes, for example GImprovementDir
    ''' &amp; "fr_to_en_TMmgt.xml". When both codes are equal, it warns and returns "", which
    ''' callers must treat as meaning no file.
    ''' </summary>
    Private Function GetTMmgtFileName() As String
        Dim sourceLanguage As String
        Dim targetLanguage As String
        Dim tmFileName As String

        sourceLanguage = GetBiletterFromLanguage(ComboBoxSourceLanguage.Text)
        targetLanguage = GetBiletterFromLanguage(ComboBoxTargetLanguage.Text)
        If sourceLanguage = targetLanguage Then
            myWarningMsgBox("Select different languages")
            Return ""
        End If
        tmFileName = GImprovementDir & sourceLanguage & "_to_" & targetLanguage & "_TMmgt.xml"
        Return tmFileName
    End Function

End Class
