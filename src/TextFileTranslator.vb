Module TextFileTranslator

    Private Sub CreateXmlFile(ByVal FileToTranslate As String, ByVal MyXmlFile As String)

        Try

            Dim MyRowData As String

            Dim myReader As New IO.StreamReader(FileToTranslate)

            Dim myDocument As New System.Xml.XmlDocument

            Dim node As System.Xml.XmlElement
            Dim myText As System.Xml.XmlText

            myDocument.LoadXml("<document></document>")

            Do

                MyRowData = myReader.ReadLine()

                Try

                    node = myDocument.CreateElement("text")
                    myText = myDocument.CreateTextNode(MyRowData)
                    myDocument.DocumentElement.AppendChild(node)
                    myDocument.DocumentElement.LastChild.AppendChild(myText)

                Catch ex As Exception

                    Throw

                End Try

            Loop While Not MyRowData Is Nothing

            myDocument.Save(MyXmlFile)

            myReader.Close()

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub CreateEndFile(ByVal MyXmlFile As String, ByVal MyEndFile As String)

        Try

            Dim i As Integer

            Dim MyStreamOut As New System.IO.StreamWriter(MyEndFile)

            Dim reader As System.Xml.XmlReader = Nothing

            Try

                Dim settings As System.Xml.XmlReaderSettings = New System.Xml.XmlReaderSettings()

                settings.CheckCharacters = False

                reader = System.Xml.XmlReader.Create(MyXmlFile, settings)

                i = 0

                While (reader.Read())

                    Select Case reader.NodeType

                        Case System.Xml.XmlNodeType.Element

                            If reader.Name = "text" Then MyStreamOut.WriteLine("")

                        Case System.Xml.XmlNodeType.Text

                            MyStreamOut.Write(reader.Value)

                            i = i + 1

                    End Select

                End While

            Catch ex As Exception

                Throw

            Finally

                If Not (reader Is Nothing) Then

                    reader.Close()

                End If

            End Try

            MyStreamOut.Close()

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Public Sub MyTextTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        Dim TargetLanguage As String = MyTranslate.GetBiletterLanguage("to")

        FRAGMENTS_TAGS = "text"
        SEGMENTS_TAGS = "text"

        Dim MyEndFile As String

        Dim MyXmlFile As String = FileToTranslate & ".xml"

        Dim MyXmlZipFile As String = FileToTranslate & ".xml.zip"

        MyEndFile = MyTranslate.GetPathFromPath(FileToTranslate) & TargetLanguage & "_" & MyTranslate.GetFileNameFromPath(FileToTranslate)

        Dim MyTranslatedXmlFile, MyTranslatedXmlZipFile As String

        MyTranslatedXmlFile = MyTranslate.GetPathFromPath(MyXmlFile) & TargetLanguage & "_" & MyTranslate.GetFileNameFromPath(MyXmlFile)

        MyTranslatedXmlZipFile = MyTranslatedXmlFile & ".zip"

        ReDim allFilesToTranslate(0)

        allFilesToTranslate(0) = "\" & MyTranslate.GetFileNameFromPath(MyXmlFile)

        ReDim allFilesToTranslateFlags(0)

        allFilesToTranslateFlags(0) = True

        Try

            CreateXmlFile(FileToTranslate, MyXmlFile)

        Catch ex As Exception

            myWarningMsgBox("Temporary Xml File Creation Error: " & MyXmlFile _
                & vbCrLf & vbCrLf & ex.Message)

            GStatus = "KO"

            Exit Sub

        End Try

        Try

            Dim MyZipFile As New Ionic.Zip.ZipFile

            MyZipFile.AddFile(MyXmlFile, "")

            MyZipFile.Save(MyXmlZipFile)

        Catch ex As Exception

            myWarningMsgBox("Create temporary Zip file error: " & MyXmlZipFile _
                & vbCrLf & vbCrLf & ex.Message)

            GStatus = "KO"

            Exit Sub

        End Try

        MyGenericTranslation(MyXmlZipFile, Improve)

        If GStatus = "OK" Then

            Dim myZip As Ionic.Zip.ZipFile

            Try

                myZip = Ionic.Zip.ZipFile.Read(MyTranslatedXmlZipFile)

            Catch ex As Exception

                myWarningMsgBox("Open Zip File error: " & MyTranslatedXmlZipFile _
                    & vbCrLf & vbCrLf & ex.Message)

                GStatus = "KO"

                Exit Sub

            End Try

            Try

                myZip.ExtractAll(GetPathFromPath(MyTranslatedXmlZipFile), Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)

                myZip.Dispose()

            Catch ex As Exception

                myBugMsgBox("Extract Zip data Error: " & FileToTranslate _
                    & vbCrLf & vbCrLf & ex.Message)

                GStatus = "KO"

                Exit Sub

            End Try

            Try

                CreateEndFile(MyXmlFile, MyEndFile)

                Kill(MyXmlFile)
                Kill(MyXmlZipFile)
                Kill(MyTranslatedXmlZipFile)

            Catch ex As Exception

                myBugMsgBox("Create Target File Error: " & MyEndFile _
                    & vbCrLf & vbCrLf & ex.Message)

                GStatus = "KO"

                Exit Sub

            End Try

        End If

    End Sub
End Module
