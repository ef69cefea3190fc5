Module GenericTranslator

    ''' <summary>
    ''' Translates the parts of a zip package that allFilesToTranslate names ("\"-separated, "*"
    ''' wildcards) and allFilesToTranslateFlags allows, with SEGMENTS_TAGS and FRAGMENTS_TAGS, and
    ''' saves the package beside it as "&lt;target code&gt;_&lt;name&gt;". With Improve the parts are
    ''' written from the grid's texts, without TM or engine.
    ''' </summary>
    Public Sub MyGenericTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        Dim UStatus As String = "OK"
        Dim myFromLanguage As String = MyTranslate.GetBiletterLanguage("from")
        Dim myToLanguage As String = MyTranslate.GetBiletterLanguage("to")
        Dim FinalDocumentTarget As String = GetPathFromPath(FileToTranslate) & myToLanguage & "_" & GetFileNameFromPath(FileToTranslate)
        Dim myWorkDir As String = IO.Path.Combine(GTempDir, GetFileNameFromPath(FileToTranslate) & "_parts")
        Dim myParts As New List(Of Ionic.Zip.ZipEntry)
        Dim myStartSegments As New List(Of Integer)
        Dim myStartSentences As New List(Of Integer)
        Dim indexSegments, indexSentences, nbSourceField, k As Integer
        Dim myZip As Ionic.Zip.ZipFile = Nothing

        Try
            myZip = Ionic.Zip.ZipFile.Read(FileToTranslate)

            ' Read every chosen part, the indexes going on from part to part
            For k = 0 To UBound(allFilesToTranslate)
                If allFilesToTranslateFlags(k) Then
                    For Each myEntry As Ionic.Zip.ZipEntry In myZip.Entries
                        If Not myEntry.IsDirectory And Not myParts.Contains(myEntry) And _
                            "\" & myEntry.FileName.Replace("/", "\") Like allFilesToTranslate(k) Then
                            myEntry.Extract(myWorkDir, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                            myParts.Add(myEntry)
                            myStartSegments.Add(indexSegments)
                            myStartSentences.Add(indexSentences)
                            myGetXmlStrings(IO.Path.Combine(myWorkDir, myEntry.FileName), SEGMENTS_TAGS, FRAGMENTS_TAGS, indexSegments, indexSentences, Improve)
                        End If
                    Next
                End If
            Next

            If Not Improve Then

                nbSourceField = InsertImprovementAndCacheBeforeTranslation(0, 0)

                UStatus = MyEngineTranslation(nbSourceField, myFromLanguage, myToLanguage)

                If UStatus <> "OK" Then GoTo fin

                InsertImprovementAfterTranslation(0, 0)

            End If

            ' Write every part back from its own start indexes
            For k = 0 To myParts.Count - 1
                Dim myPart As String = IO.Path.Combine(myWorkDir, myParts(k).FileName)
                mySetXmlStrings(myPart, myPart & ".translated", SEGMENTS_TAGS, FRAGMENTS_TAGS, myStartSegments(k), myStartSentences(k), Improve)
                myZip.UpdateEntry(myParts(k).FileName, IO.File.ReadAllBytes(myPart & ".translated"))
            Next

            myZip.Save(FinalDocumentTarget)

        Catch ex As Exception

            myBugMsgBox(ex.Message)

            UStatus = "KO"

        End Try

fin:

        If myZip IsNot Nothing Then myZip.Dispose()

        Try
            If IO.Directory.Exists(myWorkDir) Then IO.Directory.Delete(myWorkDir, True)
        Catch
        End Try

        MyEndTranslation(FileToTranslate, UStatus)

    End Sub

End Module
