''' <summary>
''' TMs, the document cache, saved work and locks around a translation.
''' </summary>
Public Class MemoryTests

    ''' <summary>
    ''' Each of the four segments takes a different source, and the test checks which source won for
    ''' each one. The TM entry beats the cache entry for "Hello", the cache fills "World", the
    ''' number is kept, and only "Red" reaches the engine.
    ''' </summary>
    <Fact>
    Public Sub TmAndCacheTakePrecedenceOverTheEngineAndNumbersAreKept()
        Dim myDir As String = NewWorkDir()
        ' NewWorkDir resets both flags to False, so they are switched on after it; the cache is
        ' looked up under TM/Cache by couple and document name.
        Settings.DocMemoryCache = True
        Settings.TranslateNumbers = True
        File.WriteAllText(myDir & "TM/en_to_es_JalvaRioImprove.xml", "<improvements><c><i>Hello</i><r>Hola</r></c></improvements>")
        Directory.CreateDirectory(myDir & "TM/Cache")
        ' The cache also has "Hello", with a different text, so the expected "Hola" below proves
        ' that the TM is checked before the cache.
        File.WriteAllText(myDir & "TM/Cache/en_to_es_note.txt.xml", "<improvements><c><i>Hello</i><r>Cached hello</r></c><c><i>World</i><r>Mundo</r></c></improvements>")
        ' The number uses a space for grouping and a comma for decimals; with TranslateNumbers on,
        ' it is expected back unchanged rather than sent to the engine.
        File.WriteAllText(myDir & "note.txt", "Hello" & vbCrLf & "World" & vbCrLf & "1 234,5" & vbCrLf & "Red")

        myTranslateFile(myDir & "note.txt", True)

        Dim myLines() As String = File.ReadAllLines(myDir & "es_note.txt")
        ' The written file is expected to open with an empty line, so segment 0 of myGetFromString
        ' matches the second line of the file ("Hola").
        Assert.Equal({"", "Hola", "Mundo", "1 234,5", "deR"}, myLines)
        Assert.Equal("TM (STD)", myGetFromString(0))
        Assert.Equal("CACHE", myGetFromString(1))
        Assert.Equal("NUMBER", myGetFromString(2))
        Assert.Equal("ENGINE", myGetFromString(3))
    End Sub

    <Fact>
    Public Sub SaveImprovementsWritesTheCorrectionToTheLocalTm()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "Hello world")
        ' The truncated team TM is listed as active in the management file below; the save must
        ' leave it as it is.
        Const TEAM As String = "<improvements><c><i>Hello</i><r>Hola</r></c><c><i>Wor"   ' partly written
        File.WriteAllText(myDir & "TM/team.xml", TEAM)
        File.WriteAllText(myDir & "TM/en_to_es_TMmgt.xml", "<TMmgt><TM active=""YES"">" & myDir & "TM/team.xml</TM></TMmgt>")
        myTranslateFile(myDir & "note.txt", True)
        ' Setting the couple and editing segment 0 is what SaveImprovements records as a
        ' correction of the engine's output.
        GLastCouple = "en_to_es"
        fString(0) = "Hola mundo"

        SaveImprovements(myDir & "note.txt", "")

        Assert.Equal(TEAM, File.ReadAllText(myDir & "TM/team.xml"))   ' unread, so not rewritten

        ' Whitespace between tags is collapsed so that the check does not depend on how the saved
        ' TM is indented.
        Dim myTM As String = Text.RegularExpressions.Regex.Replace(File.ReadAllText(myDir & "TM/LocalTMs/en_to_es_LocalTM_note.txt.xml"), ">\s+<", "><")
        ' With no earlier replacement for this input, the entry is expected to carry "(new)" as
        ' its old value.
        Assert.Contains("<i>Hello world</i><r>Hola mundo</r><rold>(new)</rold>", myTM)

        ' The next translation takes it from the local TM
        myTranslateFile(myDir & "note.txt", True)
        ' The saved correction is now found before the engine, and it is labelled "TM (local)"
        ' rather than the "TM (STD)" of the shared TM.
        Assert.Contains("Hola mundo", File.ReadAllLines(myDir & "es_note.txt"))
        Assert.Equal("TM (local)", myGetFromString(0))
    End Sub

    <Fact>
    Public Sub SavedWorkIsResumed()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "Hello world" & vbCrLf & "Good morning")
        myTranslateFile(myDir & "note.txt", True)
        ' The edited translation of segment 1 must survive the save and resume round trip below.
        fString(1) = "Buenos dias"

        Assert.True(SaveImprovementWork(myDir & "work.xml"))
        ' The arrays are cleared first, so every value checked afterwards can only come from
        ' work.xml.
        InitAllTranslationStrings()
        Assert.True(ResumeImprovementWork(myDir & "work.xml"))

        Assert.Equal("Good morning", mySegments(1))
        Assert.Equal({1, 1}, mySegmentsLinks(1))
        Assert.Equal(StrReverse("Hello world"), ResultStrings(0))
        Assert.Equal("Buenos dias", fString(1))
        ' The resumed state keeps the TM_NOT_FOUND marker for the segment that had no memory
        ' match.
        Assert.Equal(TM_NOT_FOUND, ToBeTranslatedStrings(1))
        ' Only two segments were saved, so the slot after them is expected to stay empty.
        Assert.Null(mySegments(2))
    End Sub

    <Fact>
    Public Sub LockHoldsUntilReleasedOrExpired()
        Dim myDir As String = NewWorkDir()
        Dim myLock As New LockFile(myDir & "note.txt")
        myLock.UserLicense = "LIC-1"
        myLock.UserName = "Ann"
        myLock.LockSince = Date.Today.ToLongDateString
        myLock.LockUntil = Date.Today.AddDays(1).ToLongDateString
        myLock.Lock()

        ' A fresh instance for the same path sees the lock and its owner, so the lock state is
        ' read back from storage rather than held in the first object.
        Dim myCheck As New LockFile(myDir & "note.txt")
        Assert.True(myCheck.IsLocked())
        Assert.Equal("LIC-1", myCheck.UserLicense)
        Assert.Contains("Ann", myCheck.LockMsgLock())

        ' Unlocking through a different instance than the one that locked still clears the lock.
        myCheck.UnLock()
        Assert.False(New LockFile(myDir & "note.txt").IsLocked())

        ' Writing a lock whose end date is yesterday does not count as locked.
        myLock.LockUntil = Date.Today.AddDays(-1).ToLongDateString
        myLock.Lock()
        Assert.False(New LockFile(myDir & "note.txt").IsLocked())
    End Sub

    <Fact>
    Public Sub CommandLineModeLogsEachTranslation()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "Hello world")
        myConsoleMode = True
        myConsoleFrom = "en"
        myConsoleTo = "es"
        myConsoleLogFilename = myDir & "log.txt"
        ' The Finally block turns console mode off even if translation throws, since these
        ' module-level settings are shared by the tests that run after this one.
        Try
            myTranslateFile(myDir & "note.txt", False)
        Finally
            myConsoleMode = False
        End Try

        Dim myLog() As String = File.ReadAllLines(myDir & "log.txt")
        ' The first log line is a timestamp, the level and the file being translated, as in
        ' "2024-01-31 09:05:00,INFORMATION,Translating '...note.txt'".
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d,INFORMATION,Translating '.*note.txt'$", myLog(0))
        ' The file name in the closing line may carry extra text before its quote; the line must
        ' end with the OK status.
        Assert.Matches(",INFORMATION,Translation of file 'note.txt[^']*',OK$", myLog(myLog.Length - 1))
        Assert.True(File.Exists(myDir & "es_note.txt"))
    End Sub

End Class
