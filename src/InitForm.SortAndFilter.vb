Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds editString/editIsSegment so segments appear in alphabetic order of the given
    ''' column's cell text. Any direction other than "asc" sorts descending.
    ''' </summary>
    Private Sub Sort_alpha(ByVal column As String, ByVal direction As String)
        Try
            'Sort_Column_Name will be a string value of the column to be sorted by, direction will be "asc" or "desc".
            Dim i, ii As Integer

            'Segments are sorted alphabetically by the column's text; the segment indexes follow synchronously
            Dim tempArrayEditstring(NB_SEGMENT_MAX) As String
            ' Holds at most 500001 segments. More segment rows raise an exception, which the Catch
            ' below reports.
            Dim tempArrayEditIndex(NB_SEGMENT_MAX) As Integer

            'Copying column's string to text array
            i = 0
            ii = 0
            Dim rowCount As Integer
            Dim gridRow As DataGridViewRow
            rowCount = DataGridView1.Rows.Count
            ' Grid row i must correspond to editString(i). Only segment rows are collected; string
            ' rows are dropped here and regenerated from mySegmentsLinks afterwards. When segment
            ' rows are hidden (FragmentOnly and WasPriorityLayout), the string rows are sorted.
            For i = 0 To (rowCount - 1)
                gridRow = DataGridView1.Rows.Item(i)
                If editIsSegment(i) Or (My.Settings.FragmentOnly And WasPriorityLayout) Then
                    tempArrayEditstring(ii) = gridRow.Cells(column).Value
                    tempArrayEditIndex(ii) = editString(i)
                    ii = ii + 1
                End If
            Next

            Dim ArrayCount, x1, x2, y2, x3, y3 As Integer
            Dim Temp As String
            ArrayCount = ii
            Dim TempInt As Integer

            'bubble sort, sort both arrays tempArrayEditstring & tempArrayEditIndex by the column
            If direction = "asc" Then
                For x1 = 0 To ArrayCount - 1
                    ' After pass x1 the last x1+1 entries are final. The -2 keeps x3+1 inside the
                    ' count, e.g. with ArrayCount=4, the first pass compares x3 = 0..2.
                    For x3 = 0 To ArrayCount - x1 - 2
                        ' The strict comparison never swaps equal keys, so segments with equal
                        ' text keep their previous relative order.
                        If tempArrayEditstring(x3) > tempArrayEditstring(x3 + 1) Then
                            Temp = tempArrayEditstring(x3)
                            tempArrayEditstring(x3) = tempArrayEditstring(x3 + 1)
                            tempArrayEditstring(x3 + 1) = Temp
                            ' The segment index is swapped in step with its text so the pair stays
                            ' together.
                            TempInt = tempArrayEditIndex(x3)
                            tempArrayEditIndex(x3) = tempArrayEditIndex(x3 + 1)
                            tempArrayEditIndex(x3 + 1) = TempInt
                        End If
                    Next
                Next
            Else
                For x2 = 0 To ArrayCount - 1
                    For y3 = 0 To ArrayCount - x2 - 2
                        ' The reversed comparison is also strict, so equal keys keep their
                        ' previous order in descending sorts too.
                        If tempArrayEditstring(y3) < tempArrayEditstring(y3 + 1) Then
                            Temp = tempArrayEditstring(y3)
                            tempArrayEditstring(y3) = tempArrayEditstring(y3 + 1)
                            tempArrayEditstring(y3 + 1) = Temp

                            TempInt = tempArrayEditIndex(y3)
                            tempArrayEditIndex(y3) = tempArrayEditIndex(y3 + 1)
                            tempArrayEditIndex(y3 + 1) = TempInt
                        End If
                    Next
                Next
            End If

            'Now repopulate editIsSegment & editString from tempArrayEditIndex
            'reconstruct edit_string and _is_segment so that strings and segments are in alphabetical order.
            'init ii to 0.
            ii = 0
            Dim jjj As Integer
            For i = 0 To (ArrayCount - 1)
                If (Not My.Settings.FragmentOnly) Or (Not WasPriorityLayout) Then
                    editString(ii) = tempArrayEditIndex(i)
                    editIsSegment(ii) = True
                    ii = ii + 1
                Else
                    ' Segment rows are hidden: the sorted entries are the strings themselves.
                    editString(ii) = tempArrayEditIndex(i)
                    editIsSegment(ii) = False
                    ii = ii + 1
                    Continue For
                End If

                'Now we add the strings from this segment.
                x1 = mySegmentsLinks(tempArrayEditIndex(i))(0)
                y2 = mySegmentsLinks(tempArrayEditIndex(i))(1)
                ' mySegmentsLinks(k) gives the first and last string index, inclusive: a segment 7
                ' with links (3,5) yields rows 7, 3, 4, 5.
                For jjj = x1 To y2
                    editString(ii) = jjj
                    editIsSegment(ii) = False
                    ii = ii + 1
                Next
            Next

            ' -1 marks the end of the list for readers of editString.
            editString(ii) = -1
            DisplayImprovementList()
            'DisplayImprovementList reconstructs list of improvable segments.
            'Should be called every time editString is altered . 
        Catch ex As Exception
            ' An exception during the rebuild leaves editString partly rewritten.
            myBugMsgBox("Alphabetic Sort error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same as Sort_alpha, but the key is the character count of the column's cell text.
    ''' </summary>
    Private Sub Sort_length(ByVal column As String, ByVal direction As String)
        Try
            'Sort_Column_Name will be a string value of the column to be sorted by, direction will be "asc" or "desc".
            Dim i, ii As Integer

            'Segments are sorted by the length of the column's text; the segment indexes follow synchronously
            Dim tempArray(NB_SEGMENT_MAX), tempArrayEditIndex(NB_SEGMENT_MAX) As Integer

            'Copying column's string length to array
            i = 0
            ii = 0
            Dim rowCount As Integer
            Dim gridRow As DataGridViewRow
            rowCount = DataGridView1.Rows.Count
            For i = 0 To (rowCount - 1)
                gridRow = DataGridView1.Rows.Item(i)
                If editIsSegment(i) = True Or (My.Settings.FragmentOnly And WasPriorityLayout) Then
                    ' Len of an empty cell (Nothing) is 0, so empty cells sort as shortest.
                    tempArray(ii) = Len(gridRow.Cells(column).Value) 'Length
                    tempArrayEditIndex(ii) = editString(i)
                    ii = ii + 1
                End If
            Next

            Dim ArrayCount, x1, x2, y2, x3, y3, Temp As Integer
            ArrayCount = ii

            'bubble sort, sort both arrays tempArray & tempArrayEditIndex by the column's length
            If direction = "asc" Then

                For x1 = 0 To ArrayCount - 1
                    For x3 = 0 To ArrayCount - x1 - 2
                        ' The strict comparison keeps equal lengths in their previous order.
                        If tempArray(x3) > tempArray(x3 + 1) Then
                            Temp = tempArray(x3)
                            tempArray(x3) = tempArray(x3 + 1)
                            tempArray(x3 + 1) = Temp
                            Temp = tempArrayEditIndex(x3)
                            tempArrayEditIndex(x3) = tempArrayEditIndex(x3 + 1)
                            tempArrayEditIndex(x3 + 1) = Temp
                        End If
                    Next
                Next
            Else

                For x2 = 0 To ArrayCount - 1
                    For y3 = 0 To ArrayCount - x2 - 2
                        If tempArray(y3) < tempArray(y3 + 1) Then

                            Temp = tempArray(y3)
                            tempArray(y3) = tempArray(y3 + 1)
                            tempArray(y3 + 1) = Temp


                            Temp = tempArrayEditIndex(y3)
                            tempArrayEditIndex(y3) = tempArrayEditIndex(y3 + 1)
                            tempArrayEditIndex(y3 + 1) = Temp
                        End If
                    Next
                Next
            End If

            'Now repopulate editIsSegment & editString from tempArrayEditIndex
            ' reconstruct edit_string and _is_segment so that strings and segments are in length order.
            'init ii to 0.
            ii = 0
            Dim j As Integer
            For i = 0 To (ArrayCount - 1)
                If (Not My.Settings.FragmentOnly) Or (Not WasPriorityLayout) Then
                    editString(ii) = tempArrayEditIndex(i)
                    editIsSegment(ii) = True
                    ii = ii + 1
                Else
                    ' Segment rows are hidden: the sorted entries are the strings themselves.
                    editString(ii) = tempArrayEditIndex(i)
                    editIsSegment(ii) = False
                    ii = ii + 1
                    Continue For
                End If

                'Now we add the strings from this segment.
                x1 = mySegmentsLinks(tempArrayEditIndex(i))(0)
                y2 = mySegmentsLinks(tempArrayEditIndex(i))(1)
                For j = x1 To y2
                    editString(ii) = j
                    editIsSegment(ii) = False
                    ii = ii + 1
                Next
            Next


            editString(ii) = -1
            DisplayImprovementList()
            'DisplayImprovementList reconstructs list of improvable segments.
            'Should be called every time editString is altered . 
        Catch ex As Exception
            myBugMsgBox("Length Sort error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Only "String Length" and "Alphabetic" sort; any other selection leaves the order unchanged.
    ''' </summary>
    Private Sub GenericSort(ByVal column As String, ByVal direction As String)

        Select Case ComboBoxSortType.SelectedItem
            Case "String Length"
                Sort_length(column, direction)
            Case "Alphabetic"
                Sort_alpha(column, direction)
        End Select
    End Sub

    ''' <summary>
    ''' Copies the grid's edited text back into fSegment or fString, using editString to map each
    ''' row to its index. Row i must still match editString(i).
    ''' </summary>
    Private Sub SaveeditString()
        'loop until end of array
        Dim i = 0
        Do Until i >= DataGridView1.Rows.Count

            'Only thing that can change is the translated text, which we can only get from this datagridview.
            If editIsSegment(i) = True Then
                ' The write happens only when the text differs.
                If fSegment(editString(i)) <> DataGridView1.Rows(i).Cells(2).Value Then
                    fSegment(editString(i)) = DataGridView1.Rows(i).Cells(2).Value
                End If
            Else
                If fString(editString(i)) <> DataGridView1.Rows(i).Cells(2).Value Then
                    fString(editString(i)) = DataGridView1.Rows(i).Cells(2).Value
                End If
            End If

            i = i + 1
        Loop
    End Sub

    Private Sub InitialSizeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialSizeUp.Click
        ' Sorting is skipped on an empty grid.
        If DataGridView1.Rows.Count > 0 Then
            ' The sort rebuilds the row order from the grid, so edits must be stored first or they
            ' would be lost.
            SaveeditString()
            GenericSort("Initial_Text", "asc")
        End If
    End Sub

    Private Sub InitialSizeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialSizeDown.Click
        If DataGridView1.Rows.Count > 0 Then
            SaveeditString()
            GenericSort("Initial_Text", "desc")
        End If
    End Sub

    Private Sub TargetSizeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetSizeUp.Click
        If DataGridView1.Rows.Count > 0 Then
            SaveeditString()
            GenericSort("Translated_Text", "asc")
        End If
    End Sub
    Private Sub TargetSizeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetSizeDown.Click
        If DataGridView1.Rows.Count > 0 Then
            SaveeditString()
            GenericSort("Translated_Text", "desc")
        End If
    End Sub
    ''' <summary>
    ''' Picks segments matching the selected filter and rebuilds editString with each segment
    ''' followed by its strings.
    ''' </summary>
    Private Sub FilterSegments()
        Dim i, ii, jj, k As Integer

        'Now show filtered selection (if any)
        Dim filteredEditstring(NB_SEGMENT_MAX) As Integer
        k = 0
        ii = 0

        ' The grid is cleared before anything else, so any unsaved edits must be saved by the
        ' caller beforehand.
        DataGridView1.Rows.Clear()
        Select Case ComboBoxFilterType.SelectedItem
            Case "From:CACHE", "From:ENGINE", "From:NUMBER"
                k = 0
                ' Characters 5-6 of the item follow the "From:" prefix, e.g. "From:CACHE" gives
                ' "CA", which is compared with the first two characters of the source tag.
                Dim text_to_match As String = CStr(ComboBoxFilterType.SelectedItem)
                ' fSegment ends at its first Nothing entry.
                Do Until fSegment(k) Is Nothing
                    If myGetFromSegment(k).Substring(0, 2) = text_to_match.Substring(5, 2) Then ' segment
                        filteredEditstring(ii) = k
                        ii = ii + 1
                    Else
                        ' A segment also qualifies if any of its strings matches. Exit For adds it
                        ' only once.
                        For jj = mySegmentsLinks(k)(0) To mySegmentsLinks(k)(1)
                            ' The length check keeps Substring(0, 2) from throwing on short source
                            ' tags.
                            If (myGetFromString(jj).Length >= 2) Then
                                If (myGetFromString(jj).Substring(0, 2) = text_to_match.Substring(5, 2)) Then
                                    filteredEditstring(ii) = k
                                    ii = ii + 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    k = k + 1
                Loop
                editString(ii) = -1

            Case "From:TM"
                k = 0
                jj = 0
                Dim text_to_match As String = CStr(ComboBoxFilterType.SelectedItem)

                Do Until fSegment(k) Is Nothing
                    ' The TM filter also accepts the "ST" tag.
                    If myGetFromSegment(k).Substring(0, 2) = text_to_match.Substring(5, 2) Or myGetFromSegment(k).Substring(0, 2) = "ST" Then
                        filteredEditstring(ii) = k
                        ii = ii + 1
                    Else
                        'Parallel segments and strings may interleave - MUST CHECK EVERYTHING
                        For jj = mySegmentsLinks(k)(0) To mySegmentsLinks(k)(1)
                            If (myGetFromString(jj).Length >= 2) Then
                                If (myGetFromString(jj).Substring(0, 2) = text_to_match.Substring(5, 2) Or myGetFromString(jj).Substring(0, 2) = "ST") Then
                                    filteredEditstring(ii) = k
                                    ii = ii + 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    k = k + 1
                Loop
                editString(ii) = -1
            Case "Numeric" 'Numeric translations.
                k = 0
                Do Until fSegment(k) Is Nothing
                    If myIsNumeric(mySegments(k)) Then
                        filteredEditstring(ii) = k
                        ii = ii + 1
                    Else
                        For jj = mySegmentsLinks(k)(0) To mySegmentsLinks(k)(1)
                            If (myIsNumeric(myStrings(jj))) Then
                                filteredEditstring(ii) = k
                                ii = ii + 1
                                Exit For
                            End If
                        Next
                    End If

                    k = k + 1
                Loop
                editString(ii) = -1

            Case "Alphabetic"
                k = 0
                Do Until fSegment(k) Is Nothing
                    ' A segment is kept if its own text, or any of its strings, is non-empty and
                    ' not numeric.
                    If Not myIsNumeric(mySegments(k)) And mySegments(k) <> "" Then
                        filteredEditstring(ii) = k
                        ii = ii + 1
                    Else
                        For jj = mySegmentsLinks(k)(0) To mySegmentsLinks(k)(1)
                            If Not (myIsNumeric(myStrings(jj))) And myStrings(jj) <> "" Then
                                filteredEditstring(ii) = k
                                ii = ii + 1
                                Exit For
                            End If
                        Next
                    End If

                    k = k + 1

                Loop
                editString(ii) = -1

            Case "Multiple Segments Only"
                k = 0
                Do Until fSegment(k) Is Nothing
                    ' Equal first and last links mean the segment has exactly one string.
                    If (mySegmentsLinks(k)(0) <> mySegmentsLinks(k)(1)) Then
                        filteredEditstring(ii) = k
                        ii = ii + 1
                    End If
                    k = k + 1
                Loop
                editString(ii) = -1

            Case "No Filter"
                k = 0
                ' This case stops at the first Nothing in mySegments, not fSegment.
                Do Until mySegments(k) Is Nothing
                    filteredEditstring(ii) = k
                    ii = ii + 1
                    k = k + 1
                Loop
                editString(ii) = -1
        End Select

        'Now we copy filteredEditstring back into editstring/editissegment
        Dim segstart, segend, t As Integer
        t = 0
        ' Every segment kept by the filter is expanded into its header row (unless hidden) plus
        ' its strings, overwriting editString from index 0.
        For i = 0 To (ii - 1)
            If (Not My.Settings.FragmentOnly) Or (Not WasPriorityLayout) Then
                editString(t) = filteredEditstring(i)
                editIsSegment(t) = True
                t = t + 1
            End If

            'Now we add the strings from this segment.
            segstart = mySegmentsLinks(filteredEditstring(i))(0)
            segend = mySegmentsLinks(filteredEditstring(i))(1)
            For jj = segstart To segend
                editString(t) = jj
                editIsSegment(t) = False
                t = t + 1
            Next
        Next

        ' This terminator replaces the -1 each case wrote.
        editString(t) = -1

        DisplayImprovementList()
        'DisplayImprovementList reconstructs list of improvable segments.
        '                 Should be called every time editString is altered . 
    End Sub
    Private Sub ComboBoxFilterType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFilterType.SelectedIndexChanged
        ' Filtering clears the grid, so edits are saved first.
        SaveeditString()
        FilterSegments()
    End Sub
    Private Sub ButtonImprovementReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImprovementReset.Click
        SaveeditString()
        ' Resets both combo boxes to their first entries before refiltering.
        ComboBoxFilterType.SelectedIndex = 0
        ComboBoxSortType.SelectedIndex = 0
        FilterSegments()
    End Sub
End Class
