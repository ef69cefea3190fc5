''' <summary>
''' Word and PowerPoint documents, through the Office stand-ins that CreateObject makes.
''' </summary>
Public Class OfficeTests

    ''' <summary>
    ''' The content-types part declares defaults for .rels and .xml parts; {0} receives the override
    ''' for the document's main part.
    ''' </summary>
    Private Const TYPES As String = "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/>{0}</Types>"

    ''' <summary>
    ''' The package has a root relationship pointing at word/document.xml, and a body of two
    ''' paragraphs; the second paragraph is split across the runs "Good " and "morning".
    ''' </summary>
    Private Function MakeDocx(ByVal myFile As String) As String
        Return MakePackage(myFile,
            "[Content_Types].xml", String.Format(TYPES, "<Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/>"),
            "_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>",
            "word/document.xml", "<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body><w:p><w:r><w:t>Hello world</w:t></w:r></w:p><w:p><w:r><w:t>Good </w:t></w:r><w:r><w:t>morning</w:t></w:r></w:p></w:body></w:document>")
    End Function

    ''' <summary>
    ''' A presentation package under a .ppt name: a text box of two paragraphs and a table.
    ''' </summary>
    Private Function MakePresentation(ByVal myFile As String) As String
        ' The content is an Office Open XML presentation with no relationships part, though the
        ' file name ends in .ppt.
        Return MakePackage(myFile,
            "[Content_Types].xml", String.Format(TYPES, "<Override PartName=""/ppt/slides/slide1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.presentationml.slide+xml""/>"),
            "ppt/slides/slide1.xml", "<p:sld xmlns:p=""http://schemas.openxmlformats.org/presentationml/2006/main"" xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main""><p:cSld><p:spTree>" &
            "<p:sp><p:txBody><a:p><a:r><a:t>Hello world</a:t></a:r></a:p><a:p><a:r><a:t>Good morning</a:t></a:r></a:p></p:txBody></p:sp>" &
            "<p:graphicFrame><a:graphic><a:graphicData><a:tbl><a:tblGrid><a:gridCol/></a:tblGrid><a:tr><a:tc><a:txBody><a:p><a:r><a:t>Red house</a:t></a:r></a:p></a:txBody></a:tc></a:tr></a:tbl></a:graphicData></a:graphic></p:graphicFrame>" &
            "</p:spTree></p:cSld></p:sld>")
    End Function

    <Fact>
    Public Sub WordDocumentIsTranslatedThroughWord()
        Dim myDir As String = NewWorkDir()
        GOfficeVersion = GetOfficeVersion()
        ' In the test environment the detected Office version is expected to be 12.
        Assert.Equal(12, GOfficeVersion)
        MakeDocx(myDir & "letter.docx")

        myTranslateFile(myDir & "letter.docx", True)

        Assert.Equal("OK", GStatus)
        Dim myResult As String = ReadPart(myDir & "es_letter.docx", "word/document.xml")
        Assert.Contains(StrReverse("Hello world"), myResult)
        ' The second run must come back reversed on its own, inside its own w:t element, so runs
        ' are not merged before translation.
        Assert.Contains("<w:t>" & StrReverse("morning") & "</w:t>", myResult)
    End Sub

    <Fact>
    Public Sub PowerPoint2003FileIsTranslatedThroughPowerPoint()
        Dim myDir As String = NewWorkDir()
        GOfficeVersion = GetOfficeVersion()
        ' Although it is a zip package, the .ppt extension sends this file down the path for older
        ' presentations.
        MakePresentation(myDir & "deck.ppt")

        myTranslateFile(myDir & "deck.ppt", True)

        Assert.Equal("OK", GStatus)
        Dim myResult As String = ReadPart(myDir & "es_deck.ppt", "ppt/slides/slide1.xml")
        Assert.Contains("<a:t>" & StrReverse("Hello world") & "</a:t>", myResult)
        Assert.Contains("<a:t>" & StrReverse("Good morning") & "</a:t>", myResult)
        ' Text inside a table cell of the graphic frame is translated as well as the text box
        ' paragraphs.
        Assert.Contains("<a:t>" & StrReverse("Red house") & "</a:t>", myResult)
    End Sub

    <Fact>
    Public Sub DirectoryOfOfficeDocumentsIsTranslated()
        Dim myDir As String = NewWorkDir()
        GOfficeVersion = GetOfficeVersion()
        Directory.CreateDirectory(myDir & "docs")
        MakeDocx(myDir & "docs/letter.docx")
        MakePresentation(myDir & "docs/deck.ppt")
        ' The drawing package holds text content, yet no translator handles this extension, so it
        ' must be reported as failed.
        MakePackage(myDir & "docs/drawing.odg", "content.xml", ODT_CONTENT)   ' no translator for it

        ' The trailing backslash makes the path a folder, so each file in it is translated in
        ' turn.
        myTranslateFile(myDir & "docs\", True)

        Assert.Equal(2, GTranslateDirNbOK)   ' each file once
        ' Each GDirStatus entry is a string array holding the path and then the status; Single
        ' also fails if the drawing was listed twice.
        Assert.Equal("KO", GDirStatus.Cast(Of String()).Single(Function(s) s(0).EndsWith("drawing.odg"))(1))
        Assert.Contains(StrReverse("Hello world"), ReadPart(myDir & "docs/es_letter.docx", "word/document.xml"))
        Assert.Contains(StrReverse("Good morning"), ReadPart(myDir & "docs/es_deck.ppt", "ppt/slides/slide1.xml"))
    End Sub

End Class
