''' <summary>
''' Translates a single XML file by wrapping a copy of it in a temporary zip, so the same zip-based
''' routine used for other document types can process it. It sets the shared segment and fragment
''' tags, file list and flags before calling MyGenericTranslation, and reads GStatus afterwards to
''' decide whether to continue. When that status is "OK", it extracts the zip named after the target
''' file over the target and deletes both zips.
''' </summary>
Module XmlTranslator

    ' Translate An Xml Document (An Xml Document Is A Single File)
    Public Sub MyXmlTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        ' Target Language
        Dim ToLang As String = GetBiletterLanguage("to")

        ' Define Tags And Attributes
        SEGMENTS_TAGS = My.Settings.XmlSegments
        FRAGMENTS_TAGS = My.Settings.XmlFragments


        ' Create Temporary Zip File
        Dim ToZipFile As String = FileToTranslate
        ' For a source named a.xml and target language "fr", ToFile is named fr_a.xml, ZipToFile
        ' fr_a.xml.zip and TempZipToFile a.xml.zip.
        Dim ToFile As String = GetPathFromPath(FileToTranslate) & ToLang & "_" & GetFileNameFromPath(FileToTranslate)
        Dim ZipToFile As String = ToFile & ".zip"
        Dim TempZipToFile As String = FileToTranslate & ".zip"

        ' List Of Files To Translate
        allFilesToTranslate = {"\" & GetFileNameFromPath(ToFile)}

        ' List Of Flags To Translate Or not A File
        allFilesToTranslateFlags = {True}

        Try
            Dim z As New Ionic.Zip.ZipFile
            ' File.Copy without the overwrite flag throws if the target already exists, so any
            ' earlier output is removed first.
            If System.IO.File.Exists(ToFile) Then Kill(ToFile)
            System.IO.File.Copy(ToZipFile, ToFile)
            ' The empty directory puts the entry at the zip root, matching the single "\"-prefixed
            ' name in allFilesToTranslate.
            z.AddFile(ToFile, "")
            z.Save(TempZipToFile)
        Catch ex As Exception
            myWarningMsgBox("Create temporary Zip file error: " & TempZipToFile & ControlChars.NewLine & ControlChars.NewLine & ex.Message)
            GStatus = "KO"
            Exit Sub
        End Try


        ' Perform The Translation
        MyGenericTranslation(TempZipToFile, Improve)


        If GStatus = "OK" Then
            Dim z As Ionic.Zip.ZipFile
            Try
                z = Ionic.Zip.ZipFile.Read(ZipToFile)
            Catch ex As Exception
                myWarningMsgBox("Open Zip File error: " & ZipToFile & ControlChars.NewLine & ControlChars.NewLine & ex.Message)
                GStatus = "KO"
                Exit Sub
            End Try

            Try
                ' Overwriting replaces the untranslated copy made earlier with the translated
                ' file.
                z.ExtractAll(GetPathFromPath(ZipToFile), Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                z.Dispose()
            Catch ex As Exception
                z.Dispose()
                myBugMsgBox("Extract Zip data Error: " & FileToTranslate & ControlChars.NewLine & ControlChars.NewLine & ex.Message)
                GStatus = "KO"
                Exit Sub
            End Try

            Try
                Kill(TempZipToFile)
                Kill(ZipToFile)
            Catch ex As Exception
                myBugMsgBox("Create Target File Error: " & ToFile & ControlChars.NewLine & ControlChars.NewLine & ex.Message)
                GStatus = "KO"
                Exit Sub
            End Try


        End If

    End Sub

End Module
