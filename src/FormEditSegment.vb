' Provides a dialog for reviewing one segment's translation, where the target box can be filled
' from the cache, Google, Microsoft or a selected translation-memory grid row, or typed by hand.
' OK writes the target into myInitForm.DataGridView1 at the global row GcurRow and into every row
' with the same Initial_Text. Saving to TM rewrites the XML file named in column 1 of the selected
' TM row, keeping the earlier target in an rold element. Closing the dialog by any path re-enables
' myInitForm.
Imports System.Xml

Public Class FormEditSegment

    Private Sub ButtonEditSegmentCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Paints a 1-based row number into each TM row header, so row index 9 shows "10". The text
    ''' starts 15 px from the row's left edge and is centred vertically by adding half the row's
    ''' spare height.
    ''' </summary>
    Private Sub DataGridViewEditSegmentTM_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridViewEditSegmentTM.RowPostPaint
        Dim strRowNumber As String = (e.RowIndex + 1).ToString()
        Dim size As SizeF = e.Graphics.MeasureString(strRowNumber, Me.Font)
        ' The header only ever widens. It must fit the text width plus 20 px, so a 14 px number
        ' needs a header of at least 34 px.
        If DataGridViewEditSegmentTM.RowHeadersWidth < Convert.ToInt32(size.Width + 20) Then
            DataGridViewEditSegmentTM.RowHeadersWidth = Convert.ToInt32((size.Width + 20))
        End If
        Dim b As Brush = SystemBrushes.ControlText
        e.Graphics.DrawString(strRowNumber, Me.Font, b, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - size.Height) / 2))
    End Sub

    Private Sub ButtonEditSegmentChoiceCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentChoiceCache.Click
        TextBoxEditSegmentTarget.Text = TextBoxEditSegmentCache.Text
    End Sub

    Private Sub ButtonEditSegmentChoiceGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentChoiceGoogle.Click
        TextBoxEditSegmentTarget.Text = TextBoxEditSegmentGoogle.Text
    End Sub

    Private Sub ButtonEditSegmentChoiceMicrosoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentChoiceMicrosoft.Click
        TextBoxEditSegmentTarget.Text = TextBoxEditSegmentMicrosoft.Text
    End Sub

    Private Sub ButtonEditSegmentChoiceTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentChoiceTM.Click
        ' Does nothing without a current cell. Column 0 holds the TM target and column 1 holds the
        ' TM file path.
        If DataGridViewEditSegmentTM.CurrentCell Is Nothing Then Exit Sub
        Dim gRowIndex As Integer = DataGridViewEditSegmentTM.CurrentCell.RowIndex()
        Dim gRow As DataGridViewRow = DataGridViewEditSegmentTM.Rows.Item(gRowIndex)
        TextBoxEditSegmentTarget.Text = gRow.Cells.Item(0).Value
    End Sub

    Private Sub ButtonEditSegmentOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentOk.Click
        Dim i As Integer

        ' CORRECTION BUG v2.8.1
        myInitForm.DataGridView1.Rows.Item(GcurRow).Cells("Translated_Text").Value() = TextBoxEditSegmentTarget.Text

        ' Every row whose Initial_Text equals that of GcurRow gets the same target, so repeated
        ' source segments stay consistent. GcurRow itself matches and is simply set again.
        i = 0
        While i < myInitForm.DataGridView1.Rows.Count
            If (myInitForm.DataGridView1.Item("Initial_Text", i).Value = myInitForm.DataGridView1.Item("Initial_Text", GcurRow).Value) Then
                myInitForm.DataGridView1.Item("Translated_Text", i).Value = TextBoxEditSegmentTarget.Text
            End If
            i += 1
        End While
        Me.Close()
    End Sub

    Private Sub FormEditSegment_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' FormClosed fires for Cancel, for OK and for the window's own close box, so the main form
        ' is re-enabled on all of them.
        myInitForm.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads every c element as a {source, target, old target} triple and swaps in the new target
    ''' where the source matches. If nothing matches, it appends a triple, then rebuilds the whole
    ''' file from these triples alone. If the file in column 1 does not exist, nothing happens and
    ''' no message is shown.
    ''' </summary>
    Private Sub ButtonEditSegmentSaveTargetInTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentSaveTargetInTM.Click
        Dim gDoc As XmlDocument
        Dim gRoot As XmlNode
        Dim sour As String = ""
        Dim targ As String = ""

        Dim i As Integer = 0

        Dim gElm As XmlElement
        Dim gText As XmlText

        Dim myFrom, myTo As String

        If DataGridViewEditSegmentTM.CurrentCell Is Nothing Then Exit Sub   ' no TM listed
        Dim gRowIndex As Integer = DataGridViewEditSegmentTM.CurrentCell.RowIndex()
        Dim gRow As DataGridViewRow = DataGridViewEditSegmentTM.Rows.Item(gRowIndex)

        Dim targ_old As String = ""

        myFrom = GetBiletterLanguage("from")
        myTo = GetBiletterLanguage("to")

        Dim my_file_save As String
        my_file_save = myFrom + "_to_" + myTo

        Dim couples As New Collection

        Dim found As Boolean

        ' Check file TM
        If FileExists(gRow.Cells.Item(1).Value) Then

            Try

                ' read existing file TM and store in token
                gDoc = New XmlDocument
                found = False
                gDoc.Load(gRow.Cells.Item(1).Value)

                ' get elements
                Dim myList As XmlNodeList = gDoc.DocumentElement.GetElementsByTagName("c")
                For Each gNode As XmlNode In myList
                    ' Only targ_old is reset for each element. sour and targ keep their values, so
                    ' a c element lacking i or r carries over the previous element's value.
                    targ_old = ""
                    For Each gTok As Object In gNode.ChildNodes
                        Select Case gTok.LocalName
                            Case "i"
                                sour = Trim(gTok.InnerText)
                            Case "r"
                                targ = Trim(gTok.InnerText)
                            Case "rold"
                                targ_old = Trim(gTok.InnerText)
                            ' Children other than i, r and rold, including name, are not kept and
                            ' so vanish when the file is rebuilt.
                            Case Else
                                ' pas connu
                        End Select
                    Next

                    ' it is the new element ?
                    If Trim(sour) = Trim(TextBoxEditSegmentSource.Text) Then
                        ' si target old existe deja pas la remplacer
                        If targ_old = "" Then
                            ' The first edit keeps the original target as rold, and later edits
                            ' leave that first rold alone. For example, r "A" edited to "B" gives
                            ' rold "A", and a further edit to "C" still leaves rold "A".
                            targ_old = targ
                        End If
                        targ = TextBoxEditSegmentTarget.Text
                        found = True
                    End If

                    ' save old/new value
                    Dim lstrings() As String = {sour, targ, targ_old}
                    ' Triples are added in file order, so the rebuilt file keeps the original
                    ' element order and puts any new entry last.
                    couples.Add(lstrings)
                Next

                ' no found element, add it
                If Not found Then
                    ' A newly added pair is marked with "(new)" in its rold slot instead of an
                    ' earlier translation.
                    Dim lstrings() As String = {TextBoxEditSegmentSource.Text, TextBoxEditSegmentTarget.Text, "(new)"}
                    couples.Add(lstrings)
                End If

                ' create xml doc with new values
                gDoc = New XmlDocument
                gDoc.LoadXml("<improvements></improvements>")

                ' Collection indexes from 1, hence the loop runs from 1 to Count. Each item is the
                ' String array {source, target, old target}.
                For i = 1 To couples.Count
                    ' create elements
                    gRoot = gDoc.CreateNode(XmlNodeType.Element, "c", Nothing)
                    gDoc.DocumentElement.AppendChild(gRoot)
                    ' i
                    gElm = gDoc.CreateElement("i")
                    gText = gDoc.CreateTextNode(couples(i)(0))
                    gRoot.AppendChild(gElm)
                    gRoot.LastChild.AppendChild(gText)
                    ' r 
                    gElm = gDoc.CreateElement("r")
                    gText = gDoc.CreateTextNode(couples(i)(1))
                    gRoot.AppendChild(gElm)
                    gRoot.LastChild.AppendChild(gText)
                    ' rold
                    If couples(i)(2) <> "" Then
                        gElm = gDoc.CreateElement("rold")
                        gText = gDoc.CreateTextNode(couples(i)(2))
                        gRoot.AppendChild(gElm)
                        gRoot.LastChild.AppendChild(gText)
                    End If
                    ' name
                    gElm = gDoc.CreateElement("name")
                    ' The name element is rewritten with the current user for every entry, not
                    ' only for the edited one.
                    gText = gDoc.CreateTextNode(myInitForm.GetUserName)
                    gRoot.AppendChild(gElm)
                    gRoot.LastChild.AppendChild(gText)
                Next

                ' save file TM
                gDoc.Save(gRow.Cells.Item(1).Value)

                myInfoMsgBox("Save TM '" & gRow.Cells.Item(1).Value & "' completed")
            Catch ex As Exception
                ' Any load, parse or save failure ends up here. If it occurs before Save, the file
                ' on disk is left as it was.
                myBugMsgBox("Save TM Error: " & ex.Message)
            Finally
            End Try
        End If
    End Sub

    Private Sub ButtonEditSegmentTranslateGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentTranslateGoogle.Click
        Dim from_Lang As String
        Dim to_Lang As String
        Dim googletransString As String

        from_Lang = GetBiletterLanguage("from")
        to_Lang = GetBiletterLanguage("to")

        'translate using google
        If My.Settings.TranslatorVersion > GoogleTranslatorVersion.MultipleTranslation Then
            googletransString = GoogleTranslation(TextBoxEditSegmentSource.Text, from_Lang, to_Lang)
        Else
            googletransString = GoogleTranslation("q=" & System.Web.HttpUtility.UrlEncode(TextBoxEditSegmentSource.Text), from_Lang, to_Lang)
        End If

        TextBoxEditSegmentGoogle.Text = googletransString

    End Sub

    Private Sub ButtonEditSegmentTranslateMicrosoft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditSegmentTranslateMicrosoft.Click
        Dim from_Lang As String
        Dim to_Lang As String
        Dim MStransString As String

        from_Lang = GetBiletterLanguage("from")
        to_Lang = GetBiletterLanguage("to")

        'translate using microsoft
        MStransString = MicrosoftTranslation(TextBoxEditSegmentSource.Text, from_Lang, to_Lang)

        TextBoxEditSegmentMicrosoft.Text = MStransString
    End Sub
End Class
