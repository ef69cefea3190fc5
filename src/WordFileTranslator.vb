Module WordFileTranslator

    Public wordApp As Object
    Public Sub MyWordTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        Dim nbSourceField As Integer

        Dim UStatus As String

        SEGMENTS_TAGS = "w:p,w:tab,w:br"
        FRAGMENTS_TAGS = "w:t"

        Dim sourceDoc As Object

        UStatus = "OK"

        Dim wMyXmlFile As String = GTempDir & "\" & GetFileNameFromPath(FileToTranslate) & ".xml"

        Dim myFromLanguage As String = MyTranslate.GetBiletterLanguage("from")
        Dim myToLanguage As String = MyTranslate.GetBiletterLanguage("to")

        If myFromLanguage = myToLanguage Then

            myWarningMsgBox("Select different languages")

            Exit Sub

        End If

        Dim wMyTranslatedXmlFile As String = GTempDir & "\" & myToLanguage & "_" & MyTranslate.GetFileNameFromPath(FileToTranslate) & ".xml"

        Dim FinalDocumentTarget As String
        FinalDocumentTarget = GetPathFromPath(FileToTranslate) & myToLanguage & "_" & MyTranslate.GetFileNameFromPath(FileToTranslate)

        Dim OpenCount As Integer = 0

Opening:

        If IsNothing(wordApp) Then

            Try

                ' creation de l'objet Word.Application

                wordApp = CreateObject("Word.Application")

            Catch ex As Exception

                myBugMsgBox(ex.Message)

                GoTo fin_err

            End Try

        End If

        Try

            'testing file existence
            If Not FileExists(FileToTranslate) Then

                myWarningMsgBox("File '" & FileToTranslate & "' Not Found")

                GoTo fin_err

            End If

            Dim oDocuments As Object
            oDocuments = wordApp.Documents

            sourceDoc = oDocuments.Open(FileToTranslate)

        Catch ex As Exception

            If OpenCount = 1 Then

                myBugMsgBox(ex.Message)

                GoTo fin_err

            End If

            OpenCount = OpenCount + 1

            Try

                wordApp.Quit()

            Catch

            End Try

            wordApp = Nothing

            GoTo Opening

        End Try

        Try

            wordApp.Visible = False

            wordApp.DisplayAlerts = False

            ' Filtre
            Select Case GOfficeVersion

                Case OfficeVersion.Office_2003
                    wordApp.ActiveDocument.SaveAs(FileName:=wMyXmlFile, FileFormat:=11, _
                        LockComments:=False, Password:="", AddToRecentFiles:=True, _
                        WritePassword:="", ReadOnlyRecommended:=False, _
                        EmbedTrueTypeFonts:=False, SaveNativePictureFormat:=False, _
                        SaveFormsData:=False, SaveAsAOCELetter:=False)

                Case OfficeVersion.Office_XP, OfficeVersion.Office_2007

                    wordApp.ActiveDocument.SaveAs(FileName:=wMyXmlFile, FileFormat:=19, _
                        LockComments:=False, Password:="", AddToRecentFiles:=True, _
                        WritePassword:="", ReadOnlyRecommended:=False, _
                        EmbedTrueTypeFonts:=False, SaveNativePictureFormat:=False, _
                        SaveFormsData:=False, SaveAsAOCELetter:=False)

            End Select

            wordApp.ActiveDocument.Close(SaveChanges:=False)

            sourceDoc = Nothing

        Catch ex As Exception

            myBugMsgBox(ex.Message)

            GoTo fin_err

        End Try

        Try

            nbSourceField = myGetXmlStrings(wMyXmlFile, SEGMENTS_TAGS, FRAGMENTS_TAGS, 0, 0, Improve)

        Catch ex As Exception

            myBugMsgBox(ex.Message)

            GoTo fin_err

        End Try

        If Not Improve Then

            nbSourceField = InsertImprovementAndCacheBeforeTranslation(0, 0)

            UStatus = MyEngineTranslation(nbSourceField, myFromLanguage, myToLanguage)

            If UStatus = "KO" Then GoTo fin_err

            If UStatus = "CANCELED" Then GoTo fin_close

            InsertImprovementAfterTranslation(0, 0)

        End If

        Try

            mySetXmlStrings(wMyXmlFile, wMyTranslatedXmlFile, SEGMENTS_TAGS, FRAGMENTS_TAGS, 0, 0, Improve)

            Dim oDocuments As Object
            oDocuments = wordApp.Documents

            sourceDoc = oDocuments.Open(wMyTranslatedXmlFile)

            ' Filtre
            Select Case GOfficeVersion

                Case OfficeVersion.Office_2003
                    wordApp.ActiveDocument.SaveAs(FileName:=FinalDocumentTarget, _
                        FileFormat:=0, LockComments:=False, Password:="", _
                        AddToRecentFiles:=True, WritePassword:="", _
                        ReadOnlyRecommended:=False, EmbedTrueTypeFonts:=False, _
                        SaveNativePictureFormat:=False, SaveFormsData:=False, _
                        SaveAsAOCELetter:=False)

                Case OfficeVersion.Office_XP, OfficeVersion.Office_2007

                    wordApp.ActiveDocument.SaveAs(FileName:=FinalDocumentTarget, _
                        FileFormat:=12, LockComments:=False, Password:="", _
                        AddToRecentFiles:=True, WritePassword:="", _
                        ReadOnlyRecommended:=False, EmbedTrueTypeFonts:=False, _
                        SaveNativePictureFormat:=False, SaveFormsData:=False, _
                        SaveAsAOCELetter:=False)

            End Select

            wordApp.ActiveDocument.Close(SaveChanges:=False)

            sourceDoc = Nothing

            Try

                Kill(wMyTranslatedXmlFile)

            Catch

            End Try


        Catch ex As Exception

            myBugMsgBox(ex.Message)

            GoTo fin_err

        End Try

        GoTo fin

fin_err:

        UStatus = "KO"

fin_close:

        If Not wordApp Is Nothing Then

            Try

                wordApp.ActiveDocument.Close(SaveChanges:=False)

            Catch ex As Exception

            End Try

        End If

        sourceDoc = Nothing

fin:

        Try

            Kill(wMyXmlFile)

        Catch

        End Try

        MyEndTranslation(FileToTranslate, UStatus)

    End Sub


    ''' <summary>
    ''' Sends AllStrings(0 .. nbSourceField - 1) to the engine in packets and puts the results in
    ''' tString. Returns the status: OK, KO or CANCELED.
    ''' </summary>
    Public Function MyEngineTranslation(ByVal nbSourceField As Integer, ByVal myFromLanguage As String, ByVal myToLanguage As String) As String

        Dim Start As Long
        Dim Finish As Long
        Dim TradFromTranslator As String
        Dim WStEnd As Boolean
        Dim nbField As Integer
        Dim MyCurrentIndex As Integer
        Dim TextAvant As String
        Dim dataString As String
        Dim ImprovedString As String
        Dim MySegment As String
        Dim TradIntermediate As Boolean
        Dim WAllStrings() As String

        Dim UStatus As String = "OK"

        TradFromTranslator = ""
        TradIntermediate = False

        nbField = 1

        TextAvant = ""

        dataString = ""

        MyCurrentIndex = 1

        While nbField <= nbSourceField

            Application.DoEvents()

            ' Cancel by user
            If GCancel Then

                UStatus = "CANCELED"

                GoTo fin_close

            End If

            MySegment = ExtractDisplayed(AllStrings(nbField - 1), Start, Finish)

            If TextAvant = "" And WStEnd = False Then

                If MySegment = "" Then

                    WStEnd = True

                Else

                    Select Case My.Settings.Translator

                        Case TranslatorChoice.GoogleTranslate

                            Select Case My.Settings.TranslatorVersion

                                Case GoogleTranslatorVersion.OneTranslation

                                    TextAvant = MySegment

                                Case GoogleTranslatorVersion.MultipleTranslation

                                    TextAvant = "q=" & System.Web.HttpUtility.UrlEncode(MySegment, System.Text.Encoding.UTF8)

                            End Select

                        Case TranslatorChoice.MicrosoftTranslator

                            TextAvant = My.Settings.MSSeparator & MySegment & My.Settings.MSSeparator2

                        Case TranslatorChoice.LecTranslator

                            TextAvant = StrReverse(MySegment)

                    End Select

                End If


            Else


                Select Case My.Settings.Translator

                    Case TranslatorChoice.GoogleTranslate

                        Select Case My.Settings.TranslatorVersion

                            Case GoogleTranslatorVersion.OneTranslation

                                TradFromTranslator = TextAvant & GetGoogleSeparator(myFromLanguage) & MySegment

                            Case GoogleTranslatorVersion.MultipleTranslation

                                TradFromTranslator = TextAvant & "&q=" & System.Web.HttpUtility.UrlEncode(MySegment)

                        End Select

                    Case TranslatorChoice.MicrosoftTranslator

                        TradFromTranslator = TextAvant & My.Settings.MSSeparator & MySegment & My.Settings.MSSeparator2

                    Case TranslatorChoice.LecTranslator

                        TradFromTranslator = TextAvant & READ_SEPARATOR & StrReverse(MySegment)

                End Select

                If TraductionItermediaire(MyCurrentIndex, Len(TradFromTranslator)) Then

                    TradIntermediate = True

                    WaitBoxMessage("Intermediate Translation......")

                    Try

                        If dataString = "" Then

                            dataString = MyTranslate.CommonTranslation(TextAvant, myFromLanguage, myToLanguage)

                            If myTranslationError Then

                                GoTo fin_err

                            End If


                        Else

                            ImprovedString = MyTranslate.CommonTranslation(TextAvant, myFromLanguage, myToLanguage)

                            If myTranslationError Then

                                GoTo fin_err

                            End If

                            Select Case My.Settings.Translator

                                Case TranslatorChoice.GoogleTranslate

                                    dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                                Case TranslatorChoice.MicrosoftTranslator

                                    dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                                Case TranslatorChoice.LecTranslator

                                    dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                            End Select

                        End If

                    Catch ex As Exception

                        myBugMsgBox(ex.Message)

                        GoTo fin_err

                    End Try

                    TextAvant = ""

                    MyCurrentIndex = 0

                    WStEnd = False

                Else

                    TextAvant = TradFromTranslator

                End If

            End If

            If nbField Mod 100 = 0 Or nbField = nbSourceField Then

                WaitBoxMessage("Step 1: Word file reading: " & nbField & "/" & nbSourceField)

            End If

            If Not TradIntermediate Then

                nbField = nbField + 1

            Else

                TradIntermediate = False

            End If

            MyCurrentIndex = MyCurrentIndex + 1

        End While

        If TextAvant <> "" Then

            WaitBoxMessage("Final Translation......")

            Try

                If dataString = "" Then

                    dataString = MyTranslate.CommonTranslation(TextAvant, myFromLanguage, myToLanguage)

                    If myTranslationError Then

                        GoTo fin_err

                    End If

                Else

                    ImprovedString = MyTranslate.CommonTranslation(TextAvant, myFromLanguage, myToLanguage)

                    If myTranslationError Then

                        GoTo fin_err

                    End If


                    Select Case My.Settings.Translator

                        Case TranslatorChoice.GoogleTranslate

                            dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                        Case TranslatorChoice.MicrosoftTranslator

                            dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                        Case TranslatorChoice.LecTranslator

                            dataString = dataString & GetReadSeparator(myFromLanguage) & ImprovedString

                    End Select

                End If

            Catch ex As Exception

                myBugMsgBox(ex.Message)

                GoTo fin_err

            End Try

        End If

        If Right(dataString, 4) = UNDER_SEPARATOR Then

            dataString = dataString & BR_SEPARATOR

        End If

        WAllStrings = Split(dataString, GetReadSeparator(myFromLanguage))

        For nbField = 0 To WAllStrings.Length - 1

            tString(nbField) = WAllStrings(nbField)

        Next nbField

        Return UStatus

fin_err:

        Return "KO"

fin_close:

        Return UStatus

    End Function

    ''' <summary>
    ''' Sets GStatus and the directory count, and writes the console line, at the end of a translation.
    ''' </summary>
    Public Sub MyEndTranslation(ByVal FileToTranslate As String, ByVal UStatus As String)

        If GCancel And GInteractiveMode Then

            WaitBoxMessage("Canceled...")

        Else

            WaitBoxMessage("")

            GStatus = UStatus

            If UStatus = "OK" Or UStatus = "CANCELED" Then GTranslateDirNbOK = GTranslateDirNbOK + 1

            If UStatus = "OK" Then

                myMsgConsole("Translation of file '" & GetFileNameFromPath(FileToTranslate) & "'," & UStatus, "INFORMATION")

            Else

                myMsgConsole("Translation of file '" & GetFileNameFromPath(FileToTranslate) & "'," & UStatus, "WARNING")

            End If

        End If

    End Sub

End Module
