''' <summary>
''' Documents translated through TranslateDir.myTranslateFile with the demo engine, which sends back
''' each text reversed.
''' </summary>
Public Class TranslateDocumentTests

    ''' <summary>
    ''' Contains is used rather than Equal, so neither line order nor the empty line at the end of
    ''' the file is pinned by this test.
    ''' </summary>
    <Fact>
    Public Sub TextFileIsTranslatedLineByLine()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "The house is red." & vbCrLf & "Good morning" & vbCrLf)

        myTranslateFile(myDir & "note.txt", True)

        ' GStatus holds the result of the last file translation, "OK" or "KO".
        Assert.Equal("OK", GStatus)
        Dim myLines() As String = File.ReadAllLines(myDir & "es_note.txt")
        Assert.Contains(StrReverse("The house is red."), myLines)
        Assert.Contains(StrReverse("Good morning"), myLines)
    End Sub

    ''' <summary>
    ''' Only the source element is translated here; the other element must come back untouched.
    ''' </summary>
    <Fact>
    Public Sub XmlFileTranslatesTheConfiguredTags()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "data.xml", "<doc><source>Hello world</source><other>Keep me</other></doc>")

        myTranslateFile(myDir & "data.xml", True)

        Dim myResult As String = File.ReadAllText(myDir & "es_data.xml")
        Assert.Contains("<source>" & StrReverse("Hello world") & "</source>", myResult)
        Assert.Contains("<other>Keep me</other>", myResult)
    End Sub

    ''' <summary>
    ''' The declaration is followed directly by the root, with no whitespace between them, and the
    ''' root with its content must still be written out whole.
    ''' </summary>
    <Fact>
    Public Sub XmlDeclarationFollowedByTheRootKeepsTheRoot()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "data.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><doc><source>Hello world</source></doc>")

        myTranslateFile(myDir & "data.xml", True)

        Assert.Equal("OK", GStatus)
        Assert.Contains("<doc><source>" & StrReverse("Hello world") & "</source></doc>", File.ReadAllText(myDir & "es_data.xml"))
    End Sub

    ''' <summary>
    ''' Each shared string is translated in place, and parts without text, such as workbook.xml,
    ''' must be copied byte for byte.
    ''' </summary>
    <Fact>
    Public Sub ExcelSharedStringsAreTranslated()
        Dim myDir As String = NewWorkDir()
        MakePackage(myDir & "book.xlsx", "xl/sharedStrings.xml", "<sst xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><si><t>Hello world</t></si><si><t>Good morning</t></si></sst>", "xl/workbook.xml", "<workbook/>")

        myTranslateFile(myDir & "book.xlsx", True)

        Dim myResult As String = ReadPart(myDir & "es_book.xlsx", "xl/sharedStrings.xml")
        Assert.Contains("<t>" & StrReverse("Hello world") & "</t>", myResult)
        Assert.Contains("<t>" & StrReverse("Good morning") & "</t>", myResult)
        Assert.Equal("<workbook/>", ReadPart(myDir & "es_book.xlsx", "xl/workbook.xml"))
    End Sub

    ''' <summary>
    ''' Each slide part is translated separately and written back under its own name.
    ''' </summary>
    <Fact>
    Public Sub PowerPointSlidesOfAPackageAreTranslated()
        Dim myDir As String = NewWorkDir()
        Dim mySlide As String = "<p:sld xmlns:p=""http://schemas.openxmlformats.org/presentationml/2006/main"" xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main""><p:cSld><p:spTree><p:sp><p:txBody><a:p><a:r><a:t>{0}</a:t></a:r></a:p></p:txBody></p:sp></p:spTree></p:cSld></p:sld>"
        MakePackage(myDir & "deck.pptx", "ppt/slides/slide1.xml", String.Format(mySlide, "Hello world"), "ppt/slides/slide2.xml", String.Format(mySlide, "Good morning"))

        myTranslateFile(myDir & "deck.pptx", True)

        Assert.Contains("<a:t>" & StrReverse("Hello world") & "</a:t>", ReadPart(myDir & "es_deck.pptx", "ppt/slides/slide1.xml"))
        Assert.Contains("<a:t>" & StrReverse("Good morning") & "</a:t>", ReadPart(myDir & "es_deck.pptx", "ppt/slides/slide2.xml"))
    End Sub

    ''' <summary>
    ''' Each text:p paragraph of content.xml is a separate segment.
    ''' </summary>
    <Fact>
    Public Sub OpenDocumentTextIsTranslated()
        Dim myDir As String = NewWorkDir()
        MakePackage(myDir & "letter.odt", "content.xml", ODT_CONTENT)

        myTranslateFile(myDir & "letter.odt", True)

        Dim myResult As String = ReadPart(myDir & "es_letter.odt", "content.xml")
        Assert.Contains("<text:p>" & StrReverse("Hello world") & "</text:p>", myResult)
        Assert.Contains("<text:p>" & StrReverse("Good morning") & "</text:p>", myResult)
    End Sub

    ''' <summary>
    ''' Files whose names already start with the target prefix are taken as earlier output and
    ''' skipped.
    ''' </summary>
    <Fact>
    Public Sub DirectoryTranslatesEachFileAndSkipsTranslations()
        Dim myDir As String = NewWorkDir()
        Directory.CreateDirectory(myDir & "docs")
        File.WriteAllText(myDir & "docs/a.txt", "Hello world")
        MakePackage(myDir & "docs/b.odt", "content.xml", ODT_CONTENT)
        File.WriteAllText(myDir & "docs/es_old.txt", "Already done")

        myTranslateFile(myDir & "docs\", True)

        ' Only a.txt and b.odt are listed, so the skipped file gets no status entry.
        Assert.Equal(2, GDirStatus.Count)
        Assert.Equal(2, GTranslateDirNbOK)
        Assert.Contains(StrReverse("Hello world"), File.ReadAllText(myDir & "docs/es_a.txt"))
        Assert.Contains(StrReverse("Good morning"), ReadPart(myDir & "docs/es_b.odt", "content.xml"))
        ' If es_old.txt had been translated, it would have produced this doubled name.
        Assert.False(File.Exists(myDir & "docs/es_es_old.txt"))
    End Sub

    ''' <summary>
    ''' NewWorkDir selects engine 2; in demo mode the test switches to engine 0, so the translation
    ''' must fail and write nothing.
    ''' </summary>
    <Fact>
    Public Sub DemoModeTranslatesOnlyWithTheDemoEngine()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "Hello world")
        DEMO_VERSION = 1
        Settings.Translator = 0

        myTranslateFile(myDir & "note.txt", True)

        Assert.Equal("KO", GStatus)
        Assert.False(File.Exists(myDir & "es_note.txt"))
    End Sub

End Class
