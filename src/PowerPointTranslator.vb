Imports Microsoft.Office.Core


Module PowerPointTranslator
    ' **********************************************
    '   Translate PowerPoint file with a COM Automation
    '
    '   Link to Microsoft Office 11.0 Type Library
    ' **********************************************

    Public pptApp As Object = Nothing

    Public Function ReplacePptCar(ByVal MaChaine As String) As String
        Dim ExtractedString As String = MaChaine
        If MaChaine <> "" Then
            ExtractedString = Replace(ExtractedString, Chr(11), "?")
        End If
        ReplacePptCar = ExtractedString
    End Function


    Sub TranslateShape(ByVal MyShape As Object, ByRef iMax As Integer)

        ' ACTIONS ON EACH TYPE OF TEXTSHAPE
        '   MsoShapeTypeAutoShape
        '   MsoShapeTypeCallout
        '   MsoShapeTypeDiagram
        '   MsoShapeTypeGroup
        '   MsoShapeTypePlaceholder
        '   MsoShapeTypeTable
        '   MsoShapeTypeTextBox
        '   MsoShapeTypeWordArt

        Dim iCurChar As Integer
        Dim iCurLine As Integer

        Dim ir As Integer
        Dim ic As Integer
        Dim iP As Integer
        Dim S As String

        Dim oShp As Object

        Dim NbParas As Integer

        Dim MyShapeType As Integer
        Dim MyShapeHasTextFrame As Boolean
        Dim MyTable As Object

        Dim MyNbColumns As Integer
        Dim MyNbRows As Integer
        Dim MyParagraphs As Object
        Dim C As Integer
        Dim ExtractedString As String

        Try
            MyShapeType = MyShape.Type
        Catch
            MyShapeHasTextFrame = MyShape.HasTextFrame
            If MyShapeHasTextFrame = True Then MyShapeType = MsoShapeType.msoTextBox
        End Try
        Select Case MyShapeType
            ' ************
            '  AUTOSHAPES
            ' ************
            Case MsoShapeType.msoAutoShape, MsoShapeType.msoCallout, _
                MsoShapeType.msoPlaceholder, MsoShapeType.msoTextBox
                'MsoShapeTypeCallout
                'MsoShapeTypeTextBox

                MyShapeHasTextFrame = MyShape.HasTextFrame
                If MyShapeHasTextFrame = True Then
                    ExtractedString = ReplacePptCar(MyShape.TextFrame.TextRange.Text)
                    ' Replace (Chr (11)) by ? before translation
                    MyParagraphs = MyShape.TextFrame.TextRange.Paragraphs
                    iP = 1
                    If MyParagraphs.Count > 1 Then
                        Do While iP <= MyParagraphs.Count
                            S = MyShape.TextFrame.TextRange.Paragraphs(iP, 1).Text

                            S = MyTranslate.ExtractDisplayed(S, iCurLine, iCurChar)

                            myStrings(iMax) = Replace(S, Chr(11), "")
                            iMax = iMax + 1
                            iP = iP + 1
                        Loop
                    Else
                        If ExtractedString <> "" Then
                            myStrings(iMax) = Replace(ExtractedString, Chr(11), "")
                            iMax = iMax + 1
                        End If
                    End If
                End If
                ' ***********
                '  WORDARTS
                ' ***********
            Case MsoShapeType.msoTextEffect
                'MsoShapeTypeWordArt
                ' Retrieve WORDART

                myStrings(iMax) = MyShape.TextEffect.Text
                iMax = iMax + 1

            Case MsoShapeType.msoDiagram
                'MsoShapeTypeDiagram

                MyNbColumns = MyShape.Diagram.Nodes.Count
                C = 1
                ExtractedString = ""
                Do While C <= MyNbColumns
                    TranslateShape(MyShape.Diagram.Nodes(C).Shape, iMax)
                    C = C + 1
                Loop

                ' ************
                '  TABLES
                ' ************
            Case MsoShapeType.msoTable
                'MsoShapeTypeTable

                MyNbRows = MyShape.Table.Rows.Count
                MyNbColumns = MyShape.Table.Columns.Count

                iP = 1
                MyTable = MyShape.Table
                For ir = 1 To MyNbRows
                    For ic = 1 To MyNbColumns
                        oShp = MyTable.Cell(ir, ic).Shape
                        TranslateShape(oShp, iMax)
                        iP = iP + 1
                    Next ic
                Next ir
                MyTable = Nothing
            Case MsoShapeType.msoGroup
                'MsoShapeTypeGroup

                NbParas = MyShape.GroupItems.Count
                iP = 1
                ExtractedString = ""
                Do While iP <= NbParas
                    TranslateShape(MyShape.GroupItems.Item(iP), iMax)
                    iP = iP + 1
                Loop
        End Select

    End Sub


    '###############################
    '#  INSERT TRANSLATION IN DOC  #
    '###############################

    Sub InsertTranslate(ByVal MyShape As Object, ByRef k As Integer)

        ' ACTIONS ON EACH TYPE OF TEXTSHAPE
        '   MsoShapeTypeAutoShape
        '   MsoShapeTypeCallout
        '   MsoShapeTypeDiagram
        '   MsoShapeTypeGroup
        '   MsoShapeTypePlaceholder
        '   MsoShapeTypeTable
        '   MsoShapeTypeTextBox
        '   MsoShapeTypeWordArt
        Dim InsertedString As String

        Dim ir As Integer
        Dim ic As Integer
        Dim i As Integer
        Dim iP As Integer
        Dim C As Integer
        Dim S As String
        Dim SHT As String

        Dim previousCRCount As Integer
        Dim MyNbColumns As Integer
        Dim MyNbRows As Integer
        Dim MyParagraphs As Object
        Dim NbParas As Integer

        Dim MyShapeType As Integer
        Dim MyShapeHasTextFrame As Boolean

        Dim myNb As Integer

        Try
            MyShapeType = MyShape.Type
        Catch
            MyShapeHasTextFrame = MyShape.HasTextFrame
            If MyShapeHasTextFrame = True Then
                MyShapeType = MsoShapeType.msoTextBox
            End If
        End Try
        ' ************
        '  AUTOSHAPES
        ' ************
        Select Case MyShapeType
            Case MsoShapeType.msoAutoShape, MsoShapeType.msoCallout, _
                    MsoShapeType.msoPlaceholder, MsoShapeType.msoTextBox
                ' MsoShapeTypeCallout
                ' MsoShapeTypeTextBox
                MyShapeHasTextFrame = MyShape.HasTextFrame
                If MyShapeHasTextFrame = True Then
                    MyParagraphs = MyShape.TextFrame.TextRange.Paragraphs
                    NbParas = MyParagraphs.Count
                    myNb = NbParas
                    previousCRCount = GPpt2003result.Count
                    If NbParas > 1 Then
                        C = k
                        Do While NbParas > 0
                            SHT = MyShape.TextFrame.TextRange.Paragraphs(NbParas, 1).Text
                            ' Keep the first line of the original paragraph
                            i = InStr(SHT, vbCr & vbLf)
                            If i > 0 Then SHT = Mid(SHT, 1, i - 1)
                            ' Get translated text
                            S = tString(C + NbParas - 1)
                            i = InStr(S, vbCr & vbLf)
                            If i > 1 Then S = Mid(S, 1, i - 1) ' Translation without EOL
                            ' Delete TextZone beginning CR LF
                            i = InStr(S, vbCr & vbLf)
                            If i = 1 Then S = Mid(S, 3, Len(S) - 1)
                            ' Save result for Cross Tables
                            If Not GImprovement Then
                                Dim MyResult As String() = {SHT, S, myGetFromString(C + NbParas - 1)}
                                If previousCRCount = 0 Or myNb = NbParas Then
                                    GPpt2003result.Add(MyResult)
                                Else
                                    GPpt2003result.Insert(previousCRCount, MyResult)
                                End If
                            End If

                            If SHT <> "" And SHT <> vbCr Then
                                MyShape.TextFrame.TextRange.Paragraphs(NbParas, 1).Replace(SHT, S)
                            End If
                            NbParas = NbParas - 1
                        Loop

                        k = k + myNb
                    Else
                        If MyShape.TextFrame.TextRange.Text <> "" Then

                            If Not GImprovement Then
                                Dim MyResult As String() = {MyShape.TextFrame.TextRange.Text, tString(k), myGetFromString(k)}

                                GPpt2003result.Add(MyResult)
                            End If
                            MyShape.TextFrame.TextRange.Text = tString(k)
                            k = k + 1
                        End If
                    End If
                End If
                ' ************
                '  WORDART
                ' ************
            Case MsoShapeType.msoTextEffect
                ' MsoShapeTypeWordArt
                ' Insert WORDART
                If Not GImprovement Then

                    Dim MyResult As String() = {MyShape.TextEffect.Text, tString(k), myGetFromString(k)}
                    GPpt2003result.Add(MyResult)
                End If
                MyShape.TextEffect.Text = tString(k)
                k = k + 1
                ' ***********************
                '  DIAGRAM
                ' ***********************
            Case MsoShapeType.msoDiagram
                ' MsoShapeTypeDiagram
                MyNbColumns = MyShape.Diagram.Nodes.Count
                C = 1
                Do While C <= MyNbColumns
                    InsertTranslate(MyShape.Diagram.Nodes(C).Shape, k)
                    C = C + 1
                Loop
                ' ************
                '  TABLES
                ' ************
            Case MsoShapeType.msoTable
                ' MsoShapeTypeTable
                MyNbRows = MyShape.Table.Rows.Count
                MyNbColumns = MyShape.Table.Columns.Count

                For ir = 1 To MyNbRows
                    For ic = 1 To MyNbColumns
                        InsertTranslate(MyShape.Table.Cell(ir, ic).Shape, k)
                    Next ic
                Next ir
            Case MsoShapeType.msoGroup ' MsoShapeTypeGroup
                ' ***********
                '  GROUP
                ' ***********
                NbParas = MyShape.GroupItems.Count
                iP = 1
                InsertedString = ""
                Do While iP <= NbParas
                    InsertTranslate(MyShape.GroupItems.Item(iP), k)
                    iP = iP + 1
                Loop
        End Select

    End Sub

    '###########################################
    '#   CREATE XML FILE FROM DOCUMENT STRINGS #
    '###########################################

    Private Sub CreateXmlFile(ByVal MyXmlFile As String)

        Dim xDoc As System.Xml.XmlDocument
        Dim xNew As System.Xml.XmlElement
        Dim xText As System.Xml.XmlText
        Dim n As Integer
        Dim cString As String

        Try
            xDoc = New System.Xml.XmlDocument()   'Creates a new XMLDocument object
            xDoc.LoadXml("<document></document>")
            n = 0
            Do
                Try
                    xNew = xDoc.CreateElement("text")
                    ' Create a TextNode for Each XMLElement
                    cString = Replace(myStrings(n), vbCr, "")
                    xText = xDoc.CreateTextNode(cString)
                    xDoc.DocumentElement.AppendChild(xNew)
                    If cString <> "" Then
                        xDoc.DocumentElement.LastChild.AppendChild(xText)
                    End If

                Catch Ex As Exception
                    Throw
                End Try
                n = n + 1
            Loop Until myStrings(n) Is Nothing
            xDoc.Save(MyXmlFile)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    '###########################################
    '#   FILL DOCUMENT STRUCTURE COLLECTIONS,  #
    '#   TABLES & REPLACE STRINGS              #
    '###########################################

    Private Sub CreateEndFile(ByVal MyXmlFile As String, _
                              ByVal MyEndFile As String)

        Dim myXmlTextReader As System.Xml.XmlReader = Nothing
        Dim i As Integer
        Dim ipp As Integer
        Dim NodeName As String
        Dim currentCRIndex As Integer
        Dim SlideCount As Integer
        Dim MyShapeCount As Integer
        Dim NbRows As Integer

        NodeName = ""

        Try
            Dim myReaderSettings As System.Xml.XmlReaderSettings
            myReaderSettings = New System.Xml.XmlReaderSettings
            myReaderSettings.CheckCharacters = False
            myXmlTextReader = System.Xml.XmlReader.Create(MyXmlFile, myReaderSettings)

            i = 0

            Do While (myXmlTextReader.Read())
                Select Case myXmlTextReader.NodeType
                    Case System.Xml.XmlNodeType.Element
                        ' Read the start tag
                        NodeName = myXmlTextReader.Name
                    Case System.Xml.XmlNodeType.Text, System.Xml.XmlNodeType.Whitespace
                        ' Text node: Save the translated text
                        If NodeName = "text" Then
                            tString(i) = myXmlTextReader.Value
                            i = i + 1
                        End If
                    Case Else
                        NodeName = ""
                End Select
            Loop

            ' INSERT TABLES CONTENT

            If GPpt2003result Is Nothing Then
                GPpt2003result = New ArrayList
            End If

            currentCRIndex = 0

            i = 1
            SlideCount = pptApp.ActivePresentation.Slides.Count
            ' Limit Slides when DEMO_VERSION
            If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then SlideCount = Min(1, SlideCount)
            MyShapeCount = 1

            ' DO SLIDES

            Do While i <= SlideCount
                If GCancel Then Throw New System.Exception("Cancel")

                ' Do Text shapes

                NbRows = pptApp.ActivePresentation.Slides(i).Shapes.Count
                ipp = 1
                pptApp.ActivePresentation.Slides(i).Select()

                Do While ipp <= NbRows
                    pptApp.ActivePresentation.Slides(i).Shapes(ipp).Select()
                    If MyShapeCount > CDbl(GNbBlancs) Then
                        InsertTranslate(pptApp.ActivePresentation.Slides(i).Shapes(ipp), currentCRIndex)
                    End If
                    ipp = ipp + 1
                    MyShapeCount = MyShapeCount + 1
                Loop

                i = i + 1
            Loop
            Try
                pptApp.ActivePresentation.SaveAs(Filename:=MyEndFile)
            Finally
            End Try
            Try
                pptApp.ActivePresentation.Close()
            Finally
            End Try

        Catch ex As System.Exception
            Throw
        Finally
            If Not myXmlTextReader Is Nothing Then
                myXmlTextReader.Close()
            End If
        End Try
    End Sub


    '##########################################
    '#                                        #
    '#   TRANSLATE  POWERPOINT FILE           #
    '#                                        #
    '##########################################
    Sub MyPptTranslation(ByVal FileToTranslate As String, _
                         Optional ByVal Improve As Boolean = False)

        Dim iPres As Integer
        Dim iSlides As Integer
        Dim iShapes As Integer
        Dim NumShapes As Integer

        Dim TargetFile As String

        Dim oPres As Object

        Dim NumSlides As Integer

        Dim Status As String = "OK"
        Dim NbOK As Integer = GTranslateDirNbOK   ' MyGenericTranslation may count this file too

        SEGMENTS_TAGS = "a:p,c:v"
        FRAGMENTS_TAGS = "a:t,c:v"

        If GTypeTranslation = "ptx" Then
            ' ************************
            '   MICROSOFT 2007 FILE
            ' ************************
            '   ZIP FILE CASE
            allFilesToTranslate = {"\ppt\slides\slide*.xml", "\ppt\notesSlides\notesSlide*.xml", _
                             "\ppt\diagrams\data*.xml", "\ppt\charts\chart*.xml", _
                             "\ppt\slideMasters\slideMaster*.xml", "\ppt\slideLayouts\slideLayout*.xml"}
            allFilesToTranslateFlags = {True, My.Settings.PPTTranslateComments, My.Settings.PPTTranslateDiagrams, _
                                   My.Settings.PPTTranslateCharts, My.Settings.PPTTranslateSlideMasters, _
                                   My.Settings.PPTTranslateSlideLayouts}
            MyGenericTranslation(FileToTranslate, Improve)

            ' ************************
            '   MICROSOFT 2003 FILE
            ' ************************
        Else
            ' NO ZIP FILE CASE
            FRAGMENTS_TAGS = "text"
            SEGMENTS_TAGS = "text"


            Dim endLang As String = MyTranslate.GetBiletterLanguage("to")

            Dim xmlFile As String = FileToTranslate + ".xml"
            Dim xmlTempFile As String = FileToTranslate + ".xml.zip"
            TargetFile = MyTranslate.GetPathFromPath(FileToTranslate) + endLang + "_" + MyTranslate.GetFileNameFromPath(FileToTranslate)

            Dim zipTempFile As String = MyTranslate.GetPathFromPath(xmlFile) + endLang + "_" + MyTranslate.GetFileNameFromPath(xmlFile)
            Dim zipTargetFile As String = zipTempFile + ".zip"


            allFilesToTranslate = {"\" + MyTranslate.GetFileNameFromPath(xmlFile)}
            allFilesToTranslateFlags = {True}

            Dim i As Integer = 0

            Do
                Try

                    If IsNothing(pptApp) Then

                        pptApp = CreateObject("Powerpoint.Application")
                        pptApp.Visible = -1
                    End If

                Catch ex As System.Exception
                    myBugMsgBox("Create PPT application Error: " + ex.Message)
                    GoTo OpenError
                End Try

                ' ************************
                '   File OPEN
                ' ************************

                Try
                    If Not (FileExists(FileToTranslate)) Then
                        myWarningMsgBox("File '" + FileToTranslate + "' Not Found")
                        GoTo OpenError
                    Else
                        oPres = pptApp.Presentations.Open(FileToTranslate, MsoTriState.msoFalse)
                    End If
                    pptApp.WindowState = 2   'ppWindowMaximized
                    pptApp.ActiveWindow.ViewType = 1 'ppViewNormal

                Catch ex As System.Exception
                    If i = 1 Then
                        myBugMsgBox(ex.Message)
                        GoTo OpenError
                    Else
                        i = i + 1
                        pptApp = Nothing
                        Continue Do
                    End If
                End Try
                Exit Do
            Loop

            ' ************************
            '   READ FILE
            ' ************************
            iSlides = 1
            NumSlides = pptApp.ActivePresentation.Slides.Count
            ' Limit Slides when DEMO_VERSION
            If DEMO_VERSION = 1 And My.Settings.Translator <> 2 Then NumSlides = Min(1, NumSlides)
            GNbBlancs = 0

            ' ************************
            '  SAVE PPT DATA IN XML
            ' ************************

            iPres = 0
            ' DO SLIDES
            Do While iSlides <= NumSlides
                If GCancel Then
                    Status = "CANCELED"
                    GoTo FIN
                End If
                ' DO SHAPES
                NumShapes = pptApp.ActivePresentation.Slides(iSlides).Shapes.Count

                iShapes = 1
                pptApp.ActivePresentation.Slides(iSlides).Select()
                Do While iShapes <= NumShapes
                    pptApp.ActivePresentation.Slides(iSlides).Shapes(iShapes).Select()
                    TranslateShape(pptApp.ActivePresentation.Slides(iSlides).Shapes(iShapes), iPres)

                    iShapes = iShapes + 1
                Loop

                iSlides = iSlides + 1
            Loop

            ' ************************
            ' SAVE TABLES TO XML FILE
            ' ************************
            Try
                CreateXmlFile(xmlFile)

                For i = 0 To UBound(myStrings) - 1
                    myStrings(i) = Nothing
                Next

            Catch ex As System.Exception

                myWarningMsgBox("Temporary Xml File Creation Error: " + xmlFile + vbCrLf + vbCrLf + ex.Message)
                GoTo OpenError

            End Try

            ' ************************
            '  SAVE XML FILE TO ZIP FILE
            ' ************************

            Try
                Dim zip_out As New Ionic.Zip.ZipFile
                zip_out.AddFile(xmlFile, "")
                zip_out.Save(xmlTempFile)
            Catch ex As System.Exception
                myWarningMsgBox("Create temporary Zip file error: " + xmlTempFile + vbCrLf + vbCrLf + ex.Message)
                GoTo OpenError
            End Try

            ' ************************
            '  TRANSLATE XML TAG STRINGS
            ' ************************

            Try
                MyGenericTranslation(xmlTempFile, Improve)
            Catch ex As System.Exception
                myBugMsgBox("Translation Error" + vbCrLf + vbCrLf + ex.Message)
                GoTo OpenError
            End Try
            ' ************************
            '  FILL DOC TABLES & SAVE DOCUMENT
            ' ************************

            If GStatus = "OK" Then
                Dim zipInput As Ionic.Zip.ZipFile
                Try
                    zipInput = Ionic.Zip.ZipFile.Read(zipTargetFile)
                Catch ex As System.Exception
                    myWarningMsgBox("Open Zip File error: " + zipTargetFile + vbCrLf + vbCrLf + ex.Message)
                    GoTo OpenError
                End Try
                Try
                    zipInput.ExtractAll(MyTranslate.GetPathFromPath(zipTargetFile), Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                    zipInput.Dispose()
                Catch ex As System.Exception
                    myBugMsgBox("Extract Zip data Error: " + FileToTranslate + vbCrLf + vbCrLf + ex.Message)
                    GoTo OpenError
                End Try
                Try
                    CreateEndFile(xmlFile, TargetFile)
                    Kill(xmlFile)
                    Kill(xmlTempFile)
                    Kill(zipTargetFile)
                Catch ex As System.Exception
                    If ex.Message = "Cancel" Then
                        Status = "CANCELED"
                    Else
                        myBugMsgBox("Create Target File Error: " + TargetFile + vbCrLf + vbCrLf + ex.Message)
                        Status = "KO"
                    End If

                End Try
            End If
        End If

        GoTo FIN
OpenError:
        Status = "KO"

FIN:
        oPres = Nothing
        If Status = "OK" Then Status = GStatus   ' what MyGenericTranslation left
        GStatus = Status
        GTranslateDirNbOK = NbOK

        If Status = "OK" Or Status = "CANCELED" Then GTranslateDirNbOK = GTranslateDirNbOK + 1

    End Sub

End Module
