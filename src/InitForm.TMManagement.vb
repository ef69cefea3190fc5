' Builds the translation-memory list in DataGridViewTM from an XML description file whose "TM"
' elements hold memory file paths, with an attribute marking a path active. For each memory file
' it counts the "c" entries and the "rold" children inside them. The grid can be reordered,
' trimmed, extended through a file dialog and written back, and a double-click opens one memory's
' entries in FormTMEdit. ButtonEditMemory seeds a description for the current language pair when
' none exists, then selects the matching combo items, whose SelectedIndexChanged handler reloads
' the grid. The row paint handlers number row headers and colour cells to flag reviewed memories
' and target texts that differ from pending results.
Imports System.IO
Imports System.Xml


Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

#Region "TM auto"

    ''' <summary>
    ''' Rebuilds the grid in two passes: the first reads the description paths into v1 and their
    ''' active flags into v2, and the second opens each path to count its entries and reviewed
    ''' entries.
    ''' </summary>
    Sub myComboBoxSourceTargetLanguage()
        Dim TMmgtFile As String
        Dim i As Integer
        Dim v(3) As String
        Dim v1(200) As String
        Dim v2(200) As Boolean
        i = 0
        While (i < UBound(v1))
            v1(i) = Nothing
            v2(i) = False
            i += 1
        End While
        ' The grid is cleared before the file name is checked, so an empty name leaves the grid
        ' empty rather than stale.
        Me.DataGridViewTM.Rows.Clear()
        TMmgtFile = GetTMmgtFileName()
        If TMmgtFile = "" Then
            Exit Sub
        End If

        If FileExists(TMmgtFile) = True Then
            Try
                Dim doc1 As XmlDocument = New XmlDocument()
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched during Load.
                doc1.XmlResolver = Nothing
                doc1.Load(TMmgtFile)
                ' GetElementsByTagName matches "TM" elements at any depth in document order, and
                ' that order becomes the grid's row order.
                Dim elemList As XmlNodeList = doc1.DocumentElement.GetElementsByTagName("TM")
                i = 0
                For Each elem As XmlNode In elemList
                    v1(i) = Trim(elem.InnerText)
                    ' Any attribute at all counts as active, whatever its value; SaveTMmgt writes
                    ' active="YES" only for ticked rows, so rows saved unticked come back
                    ' unticked.
                    If elem.Attributes.Count > 0 Then
                        v2(i) = True
                    End If
                    i += 1
                Next
            Catch ex As Exception
            Finally

            End Try
        End If
        ' A load or parse error is swallowed, and the paths read before the failure are still
        ' listed.
        i = 0

        Dim nbStringMemorized As Integer
        Dim nbStringReviewed As Integer

        ' VB treats Nothing and "" as equal here, so the list ends at the first unused slot or at
        ' the first TM element whose trimmed text is empty.
        While (Not v1(i) = Nothing)

            ' The counters are reset for each memory, so a missing or unreadable file shows 0 and
            ' 0.
            nbStringMemorized = 0
            nbStringReviewed = 0

            Dim TMfile As String = v1(i)
            If FileExists(TMfile) = True Then
                Try
                    Dim doc1 As XmlDocument = New XmlDocument()
                    doc1.XmlResolver = Nothing
                    doc1.Load(TMfile)
                    ' Each "c" element counts once, and each "rold" child counts once; for
                    ' example, three "c" entries, one of which holds a "rold", give 3 memorized
                    ' and 1 reviewed.
                    Dim elemList As XmlNodeList = doc1.DocumentElement.GetElementsByTagName("c")
                    nbStringMemorized = elemList.Count
                    For Each elem As XmlNode In elemList
                        For Each elem2 As XmlNode In elem.ChildNodes
                            If elem2.LocalName = "rold" Then
                                nbStringReviewed += 1
                            Else

                            End If
                        Next
                    Next

                Catch ex As Exception
                Finally

                End Try
            End If

            ' v is a String array, so the flag and counts are stored as text such as "True" and
            ' "3"; the columns are active, path, memorized and reviewed.
            v(0) = v2(i)
            v(1) = v1(i)
            v(2) = nbStringMemorized
            v(3) = nbStringReviewed
            ' Inserting at i keeps the rows in the order the paths appear in the description.
            Me.DataGridViewTM.Rows.Insert(i, v)
            i = i + 1
        End While
    End Sub
#End Region

    ''' <summary>
    ''' Either combo changing reloads the grid from whatever file GetTMmgtFileName returns at that
    ''' moment; unsaved grid edits are lost.
    ''' </summary>
    Private Sub ComboBoxSourceTargetLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTargetLanguage.SelectedIndexChanged, ComboBoxSourceLanguage.SelectedIndexChanged
        myComboBoxSourceTargetLanguage()
    End Sub

    ''' <summary>
    ''' Removes the row and reinserts the same object one position higher, so its cell values move
    ''' with it; curRow must be at least 1.
    ''' </summary>
    Private Sub MoveTMRowUp(ByVal curRow As Integer)
        Dim row As DataGridViewRow = Me.DataGridViewTM.Rows(curRow)
        Me.DataGridViewTM.Rows.Remove(row)
        Me.DataGridViewTM.Rows.Insert(curRow - 1, row)
    End Sub

    Private Sub ButtonTMUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTMUp.Click
        If DataGridViewTM.Rows.Count > 1 Then
            Dim curRow As Integer = Me.DataGridViewTM.CurrentCell.RowIndex
            If curRow > 0 Then
                MoveTMRowUp(curRow)
                ' The current cell follows the moved row, so repeated clicks keep moving the same
                ' memory.
                Me.DataGridViewTM.CurrentCell = Me.DataGridViewTM.Rows(curRow - 1).Cells(0)
            End If
        End If
    End Sub

    Private Sub ButtonTMDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTMDown.Click
        If Me.DataGridViewTM.Rows.Count > 1 Then
            Dim curRow As Integer = Me.DataGridViewTM.CurrentCell.RowIndex
            ' Moving down is done by lifting the row below; for example, with 4 rows and row 1
            ' current, row 2 moves to 1, the original row lands at 2, and the current cell moves
            ' to 2.
            If Me.DataGridViewTM.Rows.Count - 1 <> curRow Then
                MoveTMRowUp(curRow + 1)
                Me.DataGridViewTM.CurrentCell = Me.DataGridViewTM.Rows(curRow + 1).Cells(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the grid changes here; the description file is untouched until it is saved.
    ''' </summary>
    Private Sub ButtonTMMoins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTMMoins.Click
        If Me.DataGridViewTM.Rows.Count > 0 Then
            Dim curRow As Integer = Me.DataGridViewTM.CurrentCell.RowIndex
            Dim row As DataGridViewRow = Me.DataGridViewTM.Rows(curRow)
            Me.DataGridViewTM.Rows.Remove(row)
        End If
    End Sub

    ''' <summary>
    ''' Reloads from disk and discards any unsaved reordering, additions or removals.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        myComboBoxSourceTargetLanguage()
    End Sub

    ''' <summary>
    ''' Writes the grid rows in display order as "TM" elements under a "TMmgt" root, or deletes the
    ''' file when the grid is empty; quiet suppresses the completion box, and MySet_Memory_name runs
    ''' on every path past the empty-name check.
    ''' </summary>
    Private Sub SaveTMmgt(ByVal TMmgtFile As String, ByVal quiet As Boolean)
        Dim element As XmlElement
        Dim attribut As XmlAttribute
        Dim docdest As New XmlDocument
        Dim i As Integer

        i = 0

        If TMmgtFile = "" Then
            Exit Sub
        End If

        If Me.DataGridViewTM.Rows.Count > 0 Then

            Try
                'sauve la description des TM utiles
                docdest.LoadXml("<TMmgt></TMmgt>")
                i = 0
                While (i < Me.DataGridViewTM.Rows.Count)
                    Dim row As DataGridViewRow = Me.DataGridViewTM.Rows(i)
                    element = docdest.CreateElement("TM")
                    element.InnerText = row.Cells("TMName").Value
                    ' Only ticked rows get active="YES"; the loader treats any attribute as
                    ' active, so an unticked row is written with no attribute.
                    If row.Cells("TMActive").Value = True Then
                        attribut = docdest.CreateAttribute("active")
                        attribut.InnerText = "YES"
                        element.Attributes.Append(attribut)
                    End If
                    docdest.DocumentElement.AppendChild(element)
                    i += 1
                End While
                docdest.Save(TMmgtFile)
            Catch ex As Exception
                myBugMsgBox("Save TM description error" & vbCrLf & vbCrLf & ex.Message)
                ' Setting quiet inside Catch lets the Finally block skip the completion box after
                ' an error box.
                quiet = True   ' no completion box after the error box
            Finally
                If quiet = False Then
                    myInfoMsgBox("Save TM description completed")
                End If

            End Try
        Else
            ' delete TMmgtFile file
            Try
                ' File.Delete raises no exception when the file does not exist, so emptying an
                ' unsaved list just updates the memory name.
                File.Delete(TMmgtFile)
            Catch ex As Exception
                myBugMsgBox("Delete TM description error" & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If

        MySet_Memory_name()

    End Sub

    ''' <summary>
    ''' Clears the main grid and resets the four statistics labels to "0%" before saving the TM list
    ''' with a completion message.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Me.DataGridView1.Rows.Clear()
        myInitForm.LabelStatEngine.Text = "0%"
        myInitForm.LabelStatCache.Text = "0%"
        myInitForm.LabelStatNumber.Text = "0%"
        myInitForm.LabelStatTM.Text = "0%"

        Dim TMmgtFile As String

        TMmgtFile = GetTMmgtFileName()

        SaveTMmgt(TMmgtFile, False)

    End Sub

    Private Sub ButtonTMPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTMPlus.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        Dim row(3) As String
        Dim nbStringMemorized As Integer
        Dim nbStringReviewed As Integer
        Dim TMfile As String
        GInteractiveMode = True
        OpenFileDialog1.InitialDirectory = GImprovementDir
        OpenFileDialog1.Filter = "TM files (*.xml)|*.xml"
        OpenFileDialog1.FilterIndex = 1
        ' The file need not exist, so a new memory path can be registered before it has any
        ' content.
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            nbStringMemorized = 0
            nbStringReviewed = 0

            TMfile = OpenFileDialog1.FileName
            If FileExists(TMfile) = True Then
                Try
                    Dim doc1 As XmlDocument = New XmlDocument()
                    doc1.XmlResolver = Nothing
                    doc1.Load(TMfile)
                    Dim elemList As XmlNodeList = doc1.DocumentElement.GetElementsByTagName("c")
                    nbStringMemorized = elemList.Count
                    For Each elem As XmlNode In elemList
                        For Each elem2 As XmlNode In elem.ChildNodes
                            If elem2.LocalName = "rold" Then
                                nbStringReviewed += 1
                            Else

                            End If
                        Next
                    Next

                Catch ex As Exception
                    ' If Load fails, the counts stay at 0, and the row is still added after the
                    ' error box.
                    myBugMsgBox("Read Memory error: " & vbCrLf & vbCrLf & ex.Message)
                Finally

                End Try
            End If

            ' A new memory is always added as active, even when the file is missing or unreadable.
            row(0) = True
            row(1) = TMfile
            row(2) = nbStringMemorized
            row(3) = nbStringReviewed
            ' Add appends at the bottom, so the new memory is placed after the existing rows until
            ' it is moved.
            Me.DataGridViewTM.Rows.Add(row)


        End If

    End Sub

    ''' <summary>
    ''' Opens FormTMEdit for the row holding the current cell, filling one editor row per "c" entry
    ''' with its "i", "r", "rold" and "name" children.
    ''' </summary>
    Private Sub DataGridViewTM_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewTM.CellDoubleClick
        Dim row As DataGridViewRow
        Dim curRow As Integer
        Dim row_array(3) As String
        Dim editFile As String

        Dim stringZero As String
        Dim stringR As String
        Dim stringROLD As String
        Dim stringName As String

        stringZero = ""
        stringR = ""
        stringROLD = ""
        stringName = ""

        Dim FTMedit As New FormTMEdit

        curRow = Me.DataGridViewTM.CurrentCell.RowIndex
        row = Me.DataGridViewTM.Rows(curRow)
        editFile = row.Cells("TMName").Value

        FTMedit.LabelTMEditPath.Text = editFile

        If FileExists(editFile) = True Then
            Try
                Dim doc1 As XmlDocument = New XmlDocument()
                doc1.XmlResolver = Nothing
                doc1.Load(editFile)
                Dim elemList As XmlNodeList = doc1.DocumentElement.GetElementsByTagName("c")

                For Each elem As XmlNode In elemList

                    ' An entry without a "name" child shows an empty name.
                    stringName = ""
                    ' The other fields are cleared for each entry too, so values never carry over
                    ' from the previous entry.
                    stringROLD = ""
                    stringZero = ""
                    stringR = ""

                    ' When an entry has two children with the same name, the later one overwrites
                    ' the earlier one.
                    For Each elem2 As XmlNode In elem.ChildNodes
                        If elem2.LocalName = "i" Then
                            stringZero = Trim(elem2.InnerText)
                        ElseIf elem2.LocalName = "r" Then
                            stringR = Trim(elem2.InnerText)
                        ElseIf elem2.LocalName = "rold" Then
                            stringROLD = Trim(elem2.InnerText)
                        ElseIf elem2.LocalName = "name" Then
                            stringName = Trim(elem2.InnerText)
                        Else

                        End If
                    Next
                    row_array(0) = stringZero
                    row_array(1) = stringR
                    row_array(2) = stringROLD
                    row_array(3) = stringName
                    FTMedit.DataGridViewTMEdit.Rows.Add(row_array)


                Next
            Catch ex As Exception
                myBugMsgBox("Edit TM error: " & vbCrLf & vbCrLf & ex.Message)
            Finally

            End Try
        End If
        ' The editor is shown without blocking, with an empty grid if the file is missing or could
        ' not be read.
        FTMedit.Visible = True
    End Sub

    Private Sub ButtonEditMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditMemory.Click
        Dim i As Integer
        Dim line As String
        Dim s(3) As String
        Dim ImprovementFile As String
        Dim found As Boolean
        Dim TMmgtImproveFile As String


        TMmgtImproveFile = GImprovementDir _
                & GetBiletterFromLanguage(Me.ComboBoxFrom.Text) _
                & "_to_" _
                & GetBiletterFromLanguage(Me.ComboBoxTo.Text) _
                & "_TMmgt.xml"

        ' A TM description is created only when none exists for this pair, seeded with the
        ' improvement file as its single active entry. The names follow "<from>_to_<to>_TMmgt.xml"
        ' and "<from>_to_<to>_JalvaRioImprove.xml".
        If FileExists(TMmgtImproveFile) = False Then
            DataGridViewTM.Rows.Clear()   ' the grid may hold another pair's memories
            ImprovementFile = GImprovementDir _
                & GetBiletterFromLanguage(Me.ComboBoxFrom.Text) _
                & "_to_" _
                & GetBiletterFromLanguage(Me.ComboBoxTo.Text) _
                & "_JalvaRioImprove.xml"

            ' Whether or not the improvement file exists, the grid ends up with that single active
            ' row and the description is saved quietly.
            If FileExists(ImprovementFile) = True Then
                Try
                    Dim nbs As Integer
                    Dim nbr As Integer
                    nbs = 0
                    nbr = 0
                    Dim doc1 As XmlDocument = New XmlDocument()
                    doc1.XmlResolver = Nothing
                    doc1.Load(ImprovementFile)
                    Dim elemList As XmlNodeList = doc1.DocumentElement.GetElementsByTagName("c")
                    nbs = elemList.Count
                    For Each elem As XmlNode In elemList
                        For Each elem2 As XmlNode In elem.ChildNodes
                            If elem2.LocalName = "rold" Then
                                nbr = nbr + 1
                            Else

                            End If
                        Next
                    Next

                    s(0) = True
                    s(1) = ImprovementFile
                    s(2) = nbs
                    s(3) = nbr

                    DataGridViewTM.Rows.Add(s)
                    ' Saving creates the description file, so later clicks skip the seeding; if
                    ' reading fails, the Catch is reached before Add, and nothing is saved.
                    SaveTMmgt(TMmgtImproveFile, True)

                Catch ex As Exception
                    myBugMsgBox("Edit TMmgt error: " & vbCrLf & vbCrLf & ex.Message)
                Finally

                End Try
            Else

                ' A missing improvement file is still registered, with 0 entries and 0 reviewed.
                s(0) = True
                s(1) = ImprovementFile
                s(2) = 0
                s(3) = 0

                DataGridViewTM.Rows.Add(s)
                SaveTMmgt(TMmgtImproveFile, True)
            End If
        End If

        ' Selecting the combo item that matches ComboBoxFrom raises SelectedIndexChanged, which
        ' reloads the grid; if that item is already selected, no event fires and the grid keeps
        ' its current rows.
        i = 0
        found = False
        ' The search stops at the first item whose text matches; with no match, the selection
        ' stays as it was.
        While ((i < ComboBoxSourceLanguage.Items.Count) = True And found = False)
            line = ComboBoxSourceLanguage.Items(i)
            If ComboBoxFrom.Text = line Then
                ComboBoxSourceLanguage.SelectedIndex = i
                found = True
            End If
            i = i + 1
        End While

        i = 0
        found = False
        While ((i < ComboBoxTargetLanguage.Items.Count) = True And found = False)
            line = ComboBoxTargetLanguage.Items(i)
            If ComboBoxTo.Text = line Then
                ComboBoxTargetLanguage.SelectedIndex = i
                found = True
            End If
            i = i + 1
        End While
        ' Switches to the tab named "TM" after the combos are synchronized.
        TabControl1.SelectTab("TM")

    End Sub

    ''' <summary>
    ''' Draws the one-based row number 15 px into the header, centred vertically, and widens the
    ''' header to the text width plus 20 px, never shrinking it; for example, a 14 px wide "12"
    ''' needs a 34 px header.
    ''' </summary>
    Private Sub DataGridViewTM_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridViewTM.RowPostPaint
        Dim indexStr As String = (e.RowIndex + 1).ToString()

        Dim textSize As SizeF = e.Graphics.MeasureString(indexStr, Me.Font)
        If DataGridViewTM.RowHeadersWidth < CInt((textSize.Width + 20)) Then
            DataGridViewTM.RowHeadersWidth = CInt((textSize.Width + 20))
        End If

        Dim brush As Brush = SystemBrushes.ControlText
        e.Graphics.DrawString(indexStr, Me.Font, brush, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - textSize.Height) / 2))
        Dim row As DataGridViewRow = Me.DataGridViewTM.Rows(e.RowIndex)
        ' Any reviewed count other than "0" or empty turns the cell orange; a zero count turns it
        ' light green.
        If row.Cells("TMreview").Value <> "0" And row.Cells("TMreview").Value <> "" Then
            row.Cells("TMreview").Style.BackColor = Color.Orange
        Else
            row.Cells("TMreview").Style.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' Numbers the main grid's rows like the TM grid, then compares each linked row's pending
    ''' result with the target text in column 2.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        Dim indexStr As String = (e.RowIndex + 1).ToString

        Dim textSize As SizeF = e.Graphics.MeasureString(indexStr, Me.Font)
        If DataGridView1.RowHeadersWidth < CInt((textSize.Width + 20)) Then
            DataGridView1.RowHeadersWidth = CInt((textSize.Width + 20))
        End If

        Dim brush As Brush = SystemBrushes.ControlText
        e.Graphics.DrawString(indexStr, Me.Font, brush, e.RowBounds.Location.X + 15, _
                                  e.RowBounds.Location.Y + ((e.RowBounds.Height - textSize.Height) / 2))

        Dim row As DataGridViewRow = Me.DataGridView1.Rows(e.RowIndex)

        ' The target text is read from column 2 of myInitForm's DataGridView1, and that text is
        ' what the pending result is compared against.
        Dim TgtBefore As String = myInitForm.DataGridView1.Item(2, e.RowIndex).Value
        ' A negative editString value means the row has no pending result, so its styling is left
        ' alone.
        If editString(e.RowIndex) >= 0 Then
            If editIsSegment(e.RowIndex) = True Then
                ' WasPriorityLayout decides which kind of row gets a grey source column: segment
                ' rows when it is True, string rows when it is False.
                If WasPriorityLayout Then
                    row.Cells(1).Style.ForeColor = Color.Gray
                End If
                ' A difference marks the target orange and sets workinprogress; this handler never
                ' clears the flag.
                If (ResultSegments(editString(e.RowIndex)) <> TgtBefore) Then
                    row.Cells(2).Style.BackColor = Color.Orange
                    workinprogress = True
                Else
                    If WasPriorityLayout Then
                        ' The matching background is restored, alternating or default depending on
                        ' the layout, for segment rows.
                        row.Cells(2).Style.BackColor = Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                    Else
                        row.Cells(2).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                    End If
                End If
            Else
                If WasPriorityLayout = False Then
                    row.Cells(1).Style.ForeColor = Color.Gray
                End If
                If ResultStrings(editString(e.RowIndex)) <> TgtBefore Then
                    row.Cells(2).Style.BackColor = Color.Orange
                    workinprogress = True
                Else
                    ' For string rows, the layout test is inverted relative to segment rows, so
                    ' the two kinds get opposite backgrounds.
                    If WasPriorityLayout = False Then
                        row.Cells(2).Style.BackColor = Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor
                    Else
                        row.Cells(2).Style.BackColor = Me.DataGridView1.DefaultCellStyle.BackColor
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Hovering over a changed target cell shows the pending result in single quotes for 1500 ms,
    ''' anchored on SaveImprovementAs.
    ''' </summary>
    Private Sub DataGridView1_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        Dim Tgt As String
        If e.ColumnIndex = 2 Then
            If e.RowIndex >= 0 Then
                If editString(e.RowIndex) >= 0 Then
                    Dim row As DataGridViewRow = Me.DataGridView1.Rows(e.RowIndex)
                    Dim TgtBefore As String = myInitForm.DataGridView1.Item(2, e.RowIndex).Value
                    If editIsSegment(e.RowIndex) = True Then
                        Tgt = ResultSegments(editString(e.RowIndex))
                    Else
                        Tgt = ResultStrings(editString(e.RowIndex))
                    End If
                    If (Tgt <> TgtBefore) Then
                        ' Nothing compares equal to an empty target, so this branch is reached
                        ' only when the shown text is non-empty; the tooltip then reads four quote
                        ' marks.
                        If Tgt Is Nothing Then
                            Tgt = "''"

                        End If
                        ToolTipImprovement.Show("'" & Tgt & "'", SaveImprovementAs, 1500)

                    End If
                End If
            End If
        End If
    End Sub
End Class
