' Builds a report of translation-memory files for each language pair, lets the user expand or
' collapse grouped segment rows, and opens a segment editor prefilled from memory, cache and
' engine results. The report and the editor follow the same lookup order. They first look for a
' pair's _TMmgt.xml index, whose TM elements list memory file paths, and fall back to one
' _JalvaRioImprove.xml file when that index is absent. Memory and cache files are read as XML
' whose c elements carry i (source), r (target) and rold children. The code depends on shared
' state held outside these handlers, namely GImprovementDir, the segment maps editIsSegment,
' editString and mySegmentsLinks, and the alert and message strings, and it writes
' GImprovementFile and GcurRow for the editor.
Imports System.Xml

Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every ordered pair of distinct languages in the active translator's list and reads
    ''' that pair's index or single improvement file. It counts segments and improvements in each
    ''' memory, then shows the rows for flagged memories in a new report form. Rows are collected
    ''' first and filtered at the end, so the language names appear only on the first flagged row of
    ''' each pair.
    ''' </summary>
    Private Sub ButtonTMReport_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTMReport.Click
        ' listlang holds the current pair's memory paths, ended by a null entry. isImproved marks,
        ' at the same index, the memories whose TM element carried any attribute.
        Dim listlang(200) As String, j As Integer
        Dim isImproved(200) As Boolean
        Dim strrow As String()
        Dim f As New FormTMReport
        Dim language1 As String, language2 As String, textTMres As String
        Dim myCollectionCols As New Collection
        Dim ListOfLanguages As String()
        ListOfLanguages = Nothing
        ' Google and Lec share one semicolon-separated code list, and Microsoft has its own. For
        ' any other setting the list stays Nothing.
        Select Case My.Settings.Translator
            Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                ListOfLanguages = Split(My.Settings.biletters, ";")
            Case TranslatorChoice.MicrosoftTranslator
                ListOfLanguages = Split(My.Settings.MSbiletters, ";")
        End Select

        Dim bil1 As String
        Dim bil2 As String
        Dim loopall As Integer = 0
        Dim loop1 As Integer
        Dim loop2 As Integer
        Dim countloop As Integer
        Dim numimproved As Integer

        ' The denominator counts all ordered pairs, including same-language ones, because loopall
        ' increments on every inner pass. With 3 codes, countloop is 9 and the bar reads 33, 67
        ' and 100 after each outer pass.
        countloop = (UBound(ListOfLanguages) + 1) * (UBound(ListOfLanguages) + 1)
        myInitForm.ProgressBarTMMgt.Value = 0
        ProgressBarTMMgt.Visible = True
        loopall = 0
        For loop1 = 0 To UBound(ListOfLanguages)
            bil1 = ListOfLanguages(loop1)
            For loop2 = 0 To UBound(ListOfLanguages)
                bil2 = ListOfLanguages(loop2)
                ' Same-language pairs are skipped but still counted toward progress.
                If bil1 <> bil2 Then
                    language1 = GetLanguageFromBiletter(bil1)
                    language2 = GetLanguageFromBiletter(bil2)
                    ' For example, codes "en" and "fr" give GImprovementDir &
                    ' "en_to_fr_TMmgt.xml". Order matters, so en to fr and fr to en are separate
                    ' files.
                    textTMres = GImprovementDir & bil1 & "_to_" & bil2 & "_TMmgt.xml"
                    If FileExists(textTMres) Then
                        Dim isImprovedb As Boolean = False
                        ' The flags are reset for each pair, but listlang is not. The null written
                        ' after the last path is what stops the loop below from reading paths left
                        ' from an earlier pair.
                        ReDim isImproved(200)
                        Try
                            Dim xmlTM As New XmlDocument
                            Dim listTMFile As Xml.XmlNodeList
                            Dim nTMfile As Xml.XmlNode
                            xmlTM.Load(textTMres)
                            listTMFile = xmlTM.DocumentElement.GetElementsByTagName("TM")
                            Dim i As Integer = 0
                            For Each nTMfile In listTMFile
                                listlang(i) = Trim(nTMfile.InnerText)
                                ' Any attribute at all on a TM element marks it as improved, and
                                ' the attribute's value is not read.
                                If nTMfile.Attributes.Count > 0 Then
                                    isImproved(i) = True
                                End If
                                i = i + 1
                            Next
                            listlang(i) = vbNullString
                        Catch ex As Exception
                            listlang(0) = vbNullString   ' not the previous pair's TMs
                        Finally
                        End Try
                        isImprovedb = False
                        j = 0
                        ' Emits one collected row for every listed path, whether or not the file
                        ' exists. A missing or unreadable memory yields zero segments and zero
                        ' improvements.
                        Do While listlang(j) <> vbNullString
                            Dim oXML As Xml.XmlDocument
                            Dim listSegments As Xml.XmlNodeList
                            Dim nSegment As Xml.XmlNode
                            Dim myNumberOFSegments As Integer = 0
                            Dim myNumberOfImprovements As Integer = 0
                            Dim pathTM As String
                            pathTM = listlang(j)
                            If FileExists(pathTM) Then
                                Try
                                    oXML = New Xml.XmlDocument
                                    oXML.Load(pathTM)
                                    ' Each c element counts as one segment, and each rold child
                                    ' inside it counts as one improvement. A segment with two rold
                                    ' children therefore adds two.
                                    listSegments = oXML.DocumentElement.GetElementsByTagName("c")
                                    myNumberOFSegments = listSegments.Count
                                    For Each nSegment In listSegments
                                        For Each nSegment2 In nSegment.ChildNodes
                                            Select Case nSegment2.LocalName
                                                Case "rold"
                                                    myNumberOfImprovements = myNumberOfImprovements + 1
                                                Case Else
                                            End Select
                                        Next
                                    Next
                                Catch ex As Exception
                                Finally
                                End Try
                            End If
                            ' Only the first flagged memory of the pair carries the language
                            ' names, and later rows leave them blank so the grid reads as grouped
                            ' by pair. Unflagged rows are stored with False and dropped when the
                            ' grid is filled.
                            If isImprovedb = False And isImproved(j) Then
                                strrow = {isImproved(j), GetLanguageFromBiletter(bil1), GetLanguageFromBiletter(bil2), listlang(j), myNumberOFSegments, myNumberOfImprovements}
                                isImprovedb = True
                            Else
                                strrow = {isImproved(j), "", "", listlang(j), myNumberOFSegments, myNumberOfImprovements}
                            End If
                            myCollectionCols.Add(strrow, Nothing, Nothing, Nothing)
                            j = j + 1
                        Loop
                    Else
                        ' Without an index, the pair's single improvement file is reported as one
                        ' row that is always flagged True. Unlike the index branch, a load error
                        ' here is not caught inside this method.
                        textTMres = GImprovementDir & bil1 & "_to_" & bil2 & "_JalvaRioImprove.xml"
                        If FileExists(textTMres) Then
                            Dim oXML As Xml.XmlDocument
                            Dim listSegments As Xml.XmlNodeList
                            Dim nSegment As Xml.XmlNode
                            Dim myNumberOFSegments As Integer = 0
                            Dim myNumberOfImprovements As Integer = 0
                            oXML = New Xml.XmlDocument
                            oXML.Load(textTMres)
                            listSegments = oXML.DocumentElement.GetElementsByTagName("c")
                            myNumberOFSegments = listSegments.Count
                            For Each nSegment In listSegments
                                For Each nSegment2 In nSegment.ChildNodes
                                    Select Case nSegment2.LocalName
                                        Case "rold"
                                            myNumberOfImprovements = myNumberOfImprovements + 1
                                        Case Else
                                    End Select
                                Next
                            Next
                            strrow = {True, GetLanguageFromBiletter(bil1), GetLanguageFromBiletter(bil2), textTMres, myNumberOFSegments, myNumberOfImprovements}
                            myCollectionCols.Add(strrow, Nothing, Nothing, Nothing)
                        End If
                    End If
                End If
                loopall = loopall + 1
            Next
            ' Progress is refreshed after each outer language, that is, once every n pairs.
            WaitBoxMessage("")
            myInitForm.ProgressBarTMMgt.Value = CInt(loopall * 100 / countloop)
        Next
        ' Collection indices start at 1. Only rows whose first entry compares equal to True reach
        ' the grid, and that entry is dropped so the other five fill the report columns.
        For numimproved = 1 To myCollectionCols.Count
            If myCollectionCols(numimproved)(0) = True Then
                Dim result() As String = {myCollectionCols(numimproved)(1), myCollectionCols(numimproved)(2), myCollectionCols(numimproved)(3), myCollectionCols(numimproved)(4), myCollectionCols(numimproved)(5)}
                f.DataGridViewTMReport.Rows.Add(result)
            End If
        Next
        ProgressBarTMMgt.Visible = False
        f.Visible = True

    End Sub

    ''' <summary>
    ''' A double-click in column 0 toggles a segment's child rows, and one in column 1 opens the
    ''' segment editor for the clicked row. Other columns do nothing.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Select Case DataGridView1.CurrentCell.ColumnIndex
            Case 0
                Dim myrowsegmentitem As Integer
                Dim myrowsegment As Integer
                Dim geti As Integer
                Dim numsegment As Integer
                myrowsegmentitem = DataGridView1.CurrentCell.RowIndex
                ' Only header rows, as marked by editIsSegment, react. editString maps the grid
                ' row to a segment index, and mySegmentsLinks gives that segment's first and last
                ' item index. The count of that range equals the number of child rows directly
                ' below the header.
                If editIsSegment(myrowsegmentitem) = True Then
                    myrowsegment = editString(myrowsegmentitem)
                    Dim curRow As DataGridViewRow
                    numsegment = 1
                    curRow = DataGridView1.Rows(myrowsegmentitem)
                    ' Visibility of the row just below decides the direction, and a visible row
                    ' means collapse. For example, links (4, 6) toggle rows r+1 to r+3. The "m"
                    ' icon variants mark segments spanning more than one item.
                    If DataGridView1.Rows(myrowsegmentitem + 1).Visible = True Then
                        If mySegmentsLinks(myrowsegment)(0) <> mySegmentsLinks(myrowsegment)(1) Then
                            curRow.Cells(0).Value = My.Resources.bullet_arrow_rightm
                        Else
                            curRow.Cells(0).Value = My.Resources.bullet_arrow_right
                        End If
                        numsegment = 1
                        For geti = mySegmentsLinks(myrowsegment)(0) To mySegmentsLinks(myrowsegment)(1)
                            DataGridView1.Rows(myrowsegmentitem + numsegment).Visible = False
                            numsegment = numsegment + 1
                        Next
                    Else
                        If mySegmentsLinks(myrowsegment)(0) <> mySegmentsLinks(myrowsegment)(1) Then
                            curRow.Cells(0).Value = My.Resources.bullet_arrow_downm
                        Else
                            curRow.Cells(0).Value = My.Resources.bullet_arrow_down
                        End If
                        ' numsegment is still 1 from above, so expansion starts at the row
                        ' directly below the header.
                        For geti = mySegmentsLinks(myrowsegment)(0) To mySegmentsLinks(myrowsegment)(1)
                            DataGridView1.Rows(myrowsegmentitem + numsegment).Visible = True
                            numsegment = numsegment + 1
                        Next
                    End If

                End If
            Case 1
                Dim filesource As String
                ' The main form is disabled while the editor is open, and this method does not
                ' re-enable it.
                Me.Enabled = False
                Dim fromLanguage As String = MyTranslate.GetBiletterLanguage("from")
                Dim toLanguage As String = MyTranslate.GetBiletterLanguage("to")
                Dim fileLanguages As String = fromLanguage & "_to_" & toLanguage
                filesource = TextBox1.Text
                Dim strsource As String = ""
                Dim strtarget As String = ""
                Dim curRow As DataGridViewRow
                Dim curRowNum As Integer = 0
                Dim f As New FormEditSegment
                curRowNum = DataGridView1.CurrentCell.RowIndex
                ' The edited row index is stored in the shared GcurRow.
                GcurRow = curRowNum
                curRow = DataGridView1.Rows(curRowNum)
                f.LabelEditSegmentSource.Text = GetLanguageFromBiletter(fromLanguage)
                f.LabelEditSegmentTarget.Text = GetLanguageFromBiletter(toLanguage)
                f.TextBoxEditSegmentSource.Text = curRow.Cells("Initial_Text").Value
                f.TextBoxEditSegmentTarget.Text = curRow.Cells("Translated_Text").Value
                ' GImprovementFile is left pointing at whichever index or fallback file this
                ' lookup actually used.
                GImprovementFile = GImprovementDir & fileLanguages & "_TMmgt.xml"
                If FileExists(GImprovementFile) Then
                    Try
                        Dim xmlTM As New XmlDocument
                        Dim listTMFile As Xml.XmlNodeList
                        Dim nTMfile As Xml.XmlNode
                        Dim nResults As Xml.XmlNode
                        Dim pathTM As String
                        Dim textTM As String
                        Dim result() As String
                        xmlTM.Load(GImprovementFile)
                        listTMFile = xmlTM.DocumentElement.GetElementsByTagName("TM")
                        ' Each listed memory adds one row to the editor's memory grid. Only
                        ' existing memories flagged by an attribute are searched, so others show
                        ' empty text beside their path.
                        For Each nTMfile In listTMFile
                            pathTM = Trim(nTMfile.InnerText)
                            textTM = ""
                            If FileExists(pathTM) And nTMfile.Attributes.Count > 0 Then
                                Try
                                    Dim xmlFile As New XmlDocument
                                    Dim listImprove As Xml.XmlNodeList
                                    xmlFile.Load(pathTM)
                                    listImprove = xmlFile.DocumentElement.GetElementsByTagName("c")
                                    For Each nResults In listImprove
                                        For Each node In nResults.ChildNodes()
                                            Select Case node.LocalName
                                                Case "i"
                                                    strsource = Trim(node.InnerText)
                                                Case "r"
                                                    strtarget = Trim(node.InnerText)
                                                Case Else
                                            End Select
                                        Next
                                        ' The first c element whose trimmed source equals the
                                        ' row's initial text wins, and its r text becomes the
                                        ' suggestion.
                                        If Trim(strsource) = Trim(curRow.Cells("Initial_Text").Value) Then
                                            textTM = strtarget
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                Finally
                                End Try
                            End If
                            result = {textTM, pathTM}
                            f.DataGridViewEditSegmentTM.Rows.Add(result)
                        Next
                    Catch ex As Exception
                    Finally
                    End Try
                Else
                    ' If this fallback file cannot be loaded, the Catch absorbs the error and no
                    ' memory row is added.
                    GImprovementFile = GImprovementDir & fileLanguages & "_JalvaRioImprove.xml"
                    Try
                        Dim xmlFile As New XmlDocument
                        Dim listImprove As Xml.XmlNodeList
                        Dim nResults As Xml.XmlNode
                        Dim textTM As String = ""
                        xmlFile.Load(GImprovementFile)
                        listImprove = xmlFile.DocumentElement.GetElementsByTagName("c")
                        For Each nResults In listImprove
                            For Each node In nResults.ChildNodes()
                                Select Case node.LocalName
                                    Case "i"
                                        strsource = Trim(node.InnerText)
                                    Case "r"
                                        strtarget = Trim(node.InnerText)
                                    Case Else
                                End Select
                            Next
                            If Trim(strsource) = Trim(curRow.Cells("Initial_Text").Value) Then
                                textTM = strtarget
                                Exit For
                            End If
                        Next
                        Dim result() As String = {textTM, GImprovementFile}
                        f.DataGridViewEditSegmentTM.Rows.Add(result)
                    Catch ex As Exception
                    Finally
                    End Try
                End If
                ' A row whose translation came from the cache shows it directly. Otherwise the
                ' cache file for the current source file is searched using the same first-match
                ' rule.
                If curRow.Cells("From").Value = "CACHE" Then
                    f.TextBoxEditSegmentCache.Text = curRow.Cells("Translated_Text").Value
                Else
                    Dim CacheFilename As String
                    ' The path has the form GImprovementDir & "Cache/" & "en_to_fr" & "_" & name &
                    ' ".xml", where name is the file name taken from the path in TextBox1.
                    CacheFilename = GImprovementDir & "Cache/" & fileLanguages & "_" & MyTranslate.GetFileNameFromPath(filesource) & ".xml"
                    Try
                        Dim xmlFile As New XmlDocument
                        Dim listImprove As Xml.XmlNodeList
                        Dim nResults As Xml.XmlNode
                        xmlFile.Load(CacheFilename)
                        listImprove = xmlFile.DocumentElement.GetElementsByTagName("c")
                        For Each nResults In listImprove
                            For Each node In nResults.ChildNodes()
                                Select Case node.LocalName
                                    Case "i"
                                        strsource = Trim(node.InnerText)
                                    Case "r"
                                        strtarget = Trim(node.InnerText)
                                    Case Else
                                End Select
                            Next
                            If Trim(strsource) = Trim(curRow.Cells("Initial_Text").Value) Then
                                f.TextBoxEditSegmentCache.Text = strtarget
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    Finally
                    End Try
                End If
                ' Engine output fills only the box for the active translator. Lec has no box, so
                ' its output is not shown.
                If curRow.Cells("From").Value = "ENGINE" Then
                    Select Case My.Settings.Translator
                        Case TranslatorChoice.GoogleTranslate
                            f.TextBoxEditSegmentGoogle.Text = curRow.Cells("Translated_Text").Value
                        Case TranslatorChoice.MicrosoftTranslator
                            f.TextBoxEditSegmentMicrosoft.Text = curRow.Cells("Translated_Text").Value
                        Case TranslatorChoice.LecTranslator
                    End Select
                End If
                ' An empty Microsoft app id disables both Microsoft buttons. The Google buttons
                ' are disabled only when the key is empty and multiple-translation mode is
                ' selected.
                If GMicrosoftClientAppId = "" Then
                    f.ButtonEditSegmentChoiceMicrosoft.Enabled = False
                    f.ButtonEditSegmentTranslateMicrosoft.Enabled = False
                End If
                If GGoogleClientKeyId = "" And My.Settings.TranslatorVersion = GoogleTranslatorVersion.MultipleTranslation Then
                    f.ButtonEditSegmentChoiceGoogle.Enabled = False
                    f.ButtonEditSegmentTranslateGoogle.Enabled = False
                End If

                f.Visible = True

        End Select
    End Sub

    Private Sub ButtonAlert_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAlert.MouseHover
        ' Shows Galertmessage as a tooltip anchored to the button for 3000 ms. Clicking the button
        ' shows the same text in a warning box.
        ToolTipAlert.Show(Galertmessage, ButtonAlert, 3000)
    End Sub

    Private Sub ButtonAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAlert.Click
        myWarningMsgBox(Galertmessage)
    End Sub

    ''' <summary>
    ''' Uses the same pattern for Gmessage, with an information box on click.
    ''' </summary>
    Private Sub ButtonMessage_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMessage.MouseHover
        ToolTipAlert.Show(Gmessage, ButtonMessage, 3000)
    End Sub

    Private Sub ButtonMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMessage.Click
        myInfoMsgBox(Gmessage)
    End Sub

End Class
