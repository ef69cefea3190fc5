' Provides the batch and single-file translation entry points. myTranslateFile resets the shared
' translation state, picks a translator from the last three characters of the path, and wraps the
' translator with loading and saving of improvements. myTranslateDir counts the matching files of
' one directory, runs myTranslateFile on each in non-interactive mode, and records each path with
' the resulting GStatus in GDirStatus. myIsTranslateFile applies a similar suffix test without
' translating. SetStringFromDatagrid copies edited grid text back into the shared string tables,
' using the GLastPriorityLayout snapshot taken by the last myTranslateFile call.
Imports System.IO

Module TranslateDir

    ''' <summary>
    ''' Makes two passes with the same masks and the same prefix filter: the first only counts into
    ''' GNbFileToTranslate, so the second can report percentage progress. GetFiles is called with a
    ''' mask only, so subdirectories are not walked.
    ''' </summary>
    Public Sub myTranslateDir(ByVal DirToTranslate As String)
        Dim myFile As FileInfo
        Dim myFiles() As FileInfo
        Dim myDirectory As New DirectoryInfo(DirToTranslate)
        Dim myStrFile() As String
        Dim wIndexFile As Integer = 0
        Dim wTypeFileToTest() As String
        Dim wOldTypeTranslationLang As String

        Dim wIndexTranslatedFile As Integer = 0
        ' The shared counter and the status list are reset on every call, so results from an
        ' earlier directory are dropped even when this one turns out empty or invalid.
        GTranslateDirNbOK = 0
        GNbFileToTranslate = 0
        GDirStatus.Clear()

        ' "*.doc*" picks up ".docx" and "*.xls*" picks up ".xlsx" under Mono too, where a
        ' three-letter mask matches only three-letter extensions.
        Select Case GOfficeVersion
            ' The raw value 14 is accepted alongside the two named versions; any other version
            ' limits the batch to OpenDocument, text and XML files.
            Case OfficeVersion.Office_2003, OfficeVersion.Office_2007, 14
                wTypeFileToTest = Split("*.doc*;*.ppt*;*.od*;*.xls*;*.txt;*.xml", ";")
            Case Else
                wTypeFileToTest = Split("*.od*;*.txt;*.xml", ";")
        End Select

        ' Names that start with this code plus "_" are skipped in both passes, so "fr" skips
        ' "fr_report.doc" and "zh-CHS" skips "zh-CHS_report.doc".
        wOldTypeTranslationLang = GetBiletterLanguage("to")
        wOldTypeTranslationLang = wOldTypeTranslationLang & "_"


        ' look for all files to translate in Directory
        If myDirectory.Exists Then
            For Each myMask As String In wTypeFileToTest
                myFiles = myDirectory.GetFiles(myMask)
                If myFiles IsNot Nothing Then
                    For Each myFile In myFiles
                        ' Mid compares the start of the name; a name shorter than the prefix
                        ' yields a shorter string, which never equals the prefix, so that file is
                        ' counted.
                        If wOldTypeTranslationLang <> Mid(myFile.Name, 1, Len(wOldTypeTranslationLang)) Then
                            GNbFileToTranslate = GNbFileToTranslate + 1
                        End If
                    Next
                End If
            Next myMask

            ' No file to translate
            If GNbFileToTranslate = 0 Then
                ' Returning here happens before GInteractiveMode is changed and before any
                ' progress is reported.
                myInfoMsgBox("No file to Translate in this Directory")
                Exit Sub
            End If

            If wrkDeploy.IsBusy Then wrkDeploy.ReportProgress(0)
            ' Stays False for the whole batch and is set back to True only after the last file.
            GInteractiveMode = False

            ' translate all files in directory
            For Each myMask As String In wTypeFileToTest
                myFiles = myDirectory.GetFiles(myMask)
                If myFiles IsNot Nothing Then
                    For Each myFile In myFiles
                        If wOldTypeTranslationLang <> Mid(myFile.Name, 1, Len(wOldTypeTranslationLang)) Then
                            ' With FromInteractive False, an unrecognised suffix outside console
                            ' mode only sets GStatus to "KO" and shows no warning box.
                            myTranslateFile(myFile.FullName, False)
                            ' Pairs the full path with whatever GStatus the translation left.
                            myStrFile = New String() {myFile.FullName, GStatus}
                            GDirStatus.Add(myStrFile)
                            ' next file to translate
                            wIndexTranslatedFile = wIndexTranslatedFile + 1
                            ' Progress is the rounded share of files done: for example, 3 of 4
                            ' gives CInt(0.75 * 100) = 75. CInt rounds half to even, so 1 of 8
                            ' (12.5) gives 12.
                            If wrkDeploy.IsBusy Then wrkDeploy.ReportProgress(CInt(wIndexTranslatedFile / GNbFileToTranslate * 100))
                        End If
                    Next
                End If
            Next myMask

            GInteractiveMode = True
        Else
            myWarningMsgBox("Invalid Directory")
        End If
    End Sub

    ''' <summary>
    ''' Lower-cases the last three characters and accepts the suffixes myTranslateFile sends to a
    ''' translator, except "xml"; "report.DOCX" matches via "ocx". Paths shorter than three
    ''' characters return False.
    ''' </summary>
    Public Function myIsTranslateFile(ByVal FileToTranslate As String) As Boolean
        Dim wExtension As String

        myIsTranslateFile = False
        If Len(FileToTranslate) >= 3 Then
            wExtension = LCase(Mid(FileToTranslate, Len(FileToTranslate) - 2, 3))

            ' dispatch file to related translator
            Select Case wExtension

                Case "doc", "ocx", "lsx", "lsm", "txt", "ppt", "ptx", "odt", "ods", "odp"
                    myIsTranslateFile = True
                Case Else
            End Select
        End If
    End Function
    Public Sub myTranslateFile(ByVal FileToTranslate As String, ByVal FromInteractive As Boolean)
        Dim wExtension As String

        ' Each call starts with cleared cancel, search and improvement state and fresh translation
        ' strings. It also snapshots PriorityLayout, so SetStringFromDatagrid later uses the value
        ' that applied to this file.
        GCancel = False
        GSearch = 0
        GImprovement = False
        InitAllTranslationStrings()
        GLastPriorityLayout = My.Settings.PriorityLayout
        GLastFileName = FileToTranslate
        myMsgConsole("Translating '" & FileToTranslate & "'", "INFORMATION")

        ' Anything shorter than five characters is rejected before the suffix is read; "a.doc" is
        ' the shortest path that reaches the dispatch.
        If Len(FileToTranslate) < 5 Then
            myWarningMsgBox("No File to translate")
        Else
            ' Only the last three characters decide the translator, so "x.doc" and "x.docx" both
            ' reach Word, and Excel files arrive as "lsx" or "lsm".
            wExtension = LCase(Mid(FileToTranslate, Len(FileToTranslate) - 2, 3))

            ' dispatch file to related translator
            Select Case wExtension
                Case "doc", "ocx"
                    ' When DEMO_VERSION is 1, only "ppt", "ptx" and "odp" files pass unless the
                    ' Translator setting is 2; every other format sets GStatus to "KO" and warns.
                    If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                        GStatus = "KO"
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        GTypeTranslation = wExtension
                        ' Every translator call is wrapped the same way: persistent and per-file
                        ' cache improvements are loaded first, and the cache is saved after the
                        ' translator returns.
                        GetPersistantImprovements(FileToTranslate)
                        GetCacheFileImprovements(FileToTranslate)
                        WordFileTranslator.MyWordTranslation(FileToTranslate, False)
                        SetCacheFileImprovements(FileToTranslate)
                    End If
                Case "lsx", "lsm"
                    If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                        GStatus = "KO"
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        GTypeTranslation = wExtension
                        GetPersistantImprovements(FileToTranslate)
                        GetCacheFileImprovements(FileToTranslate)
                        ExcelTranslator.MyExcelTranslation(FileToTranslate, False)
                        SetCacheFileImprovements(FileToTranslate)
                    End If
                Case "txt"
                    If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                        GStatus = "KO"
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        GTypeTranslation = wExtension
                        GetPersistantImprovements(FileToTranslate)
                        GetCacheFileImprovements(FileToTranslate)
                        TextFileTranslator.MyTextTranslation(FileToTranslate, False)
                        SetCacheFileImprovements(FileToTranslate)
                    End If
                Case "xml"
                    If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                        GStatus = "KO"
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        GTypeTranslation = wExtension
                        GetPersistantImprovements(FileToTranslate)
                        GetCacheFileImprovements(FileToTranslate)
                        XmlTranslator.MyXmlTranslation(FileToTranslate, False)
                        SetCacheFileImprovements(FileToTranslate)
                    End If
                Case "ppt", "ptx"
                    GTypeTranslation = wExtension
                    GetPersistantImprovements(FileToTranslate)
                    GetCacheFileImprovements(FileToTranslate)
                    PowerPointTranslator.MyPptTranslation(FileToTranslate, False)
                    SetCacheFileImprovements(FileToTranslate)
                Case "odt", "ods"
                    If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then
                        GStatus = "KO"
                        myWarningMsgBox("Demo version: select '.odp' or '.ppt(x)' file or select demo Engine")
                    Else
                        GTypeTranslation = wExtension
                        GetPersistantImprovements(FileToTranslate)
                        GetCacheFileImprovements(FileToTranslate)
                        OdfTranslation.MyOdfTranslation(FileToTranslate, False)
                        SetCacheFileImprovements(FileToTranslate)
                    End If
                Case "odp"
                    GTypeTranslation = wExtension
                    GetPersistantImprovements(FileToTranslate)
                    GetCacheFileImprovements(FileToTranslate)
                    ' "odp" uses the same ODF translator as "odt" and "ods", but it is outside the
                    ' demo restriction.
                    OdfTranslation.MyOdfTranslation(FileToTranslate, False)
                    SetCacheFileImprovements(FileToTranslate)
                Case Else
                    GStatus = "KO"   ' nothing translated here, whatever an earlier file left

                    If FromInteractive Or myConsoleMode Then

                        ' test if Directory to translate's end by "\" or not
                        wExtension = Mid(FileToTranslate, Len(FileToTranslate), 1)
                        Select Case wExtension

                            Case "\"
                                myTranslateDir(FileToTranslate)
                            Case Else
                                ' error message
                                If myConsoleMode Then
                                    ' In console mode, a path without a trailing backslash is
                                    ' treated as a directory and completed; myTranslateDir warns
                                    ' "Invalid Directory" if it does not exist.
                                    myTranslateDir(FileToTranslate & "\")
                                Else
                                    myWarningMsgBox("Select a Directory or '.doc(x)', '.od*', '.ppt(x)', '.xls(xm)', '.xml' or '.txt' file")
                                End If
                        End Select
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Writes column 2 of each grid row into tString only when the row's segment flag and the
    ''' layout snapshot disagree: segment rows when the snapshot is False, non-segment rows when it
    ''' is True. Non-segment rows also always go to ReBuildResultStrings. For example, a non-segment
    ''' row with the snapshot False updates only ReBuildResultStrings, and a segment row with the
    ''' snapshot True updates nothing.
    ''' </summary>
    Public Sub SetStringFromDatagrid()
        Dim idx As Integer

        For idx = 0 To myInitForm.DataGridView1.Rows.Count - 1
            If editIsSegment(idx) And Not GLastPriorityLayout Then
                ' Row idx maps to string slot editString(idx).
                tString(editString(idx)) = myInitForm.DataGridView1(2, idx).Value
            ElseIf Not editIsSegment(idx) And GLastPriorityLayout Then
                tString(editString(idx)) = myInitForm.DataGridView1(2, idx).Value
            End If
            If Not editIsSegment(idx) Then
                ReBuildResultStrings(editString(idx)) = myInitForm.DataGridView1(2, idx).Value
            End If

        Next idx
    End Sub


End Module
