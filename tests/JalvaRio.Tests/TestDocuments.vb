<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Work folders, settings and small documents for the tests.
''' </summary>
Module TestDocuments

    Public ReadOnly Property Settings As Global.JalvaRio.My.MySettings
        Get
            Return Global.JalvaRio.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' A new work folder (ending with "/") and the demo engine from English to Spanish, as the
    ''' program starts a translation: no dialog, no console.
    ''' </summary>
    Public Function NewWorkDir() As String
        Dim myDir As String = Path.Combine(Path.GetTempPath(), "jalvario-" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(myDir & "TM")
        GInteractiveMode = False
        myConsoleMode = False
        DEMO_VERSION = 0
        GOfficeVersion = 0
        GCancel = False
        GFrom = "en"
        GTo = "es"
        GTempDir = myDir
        GImprovementDir = myDir & "TM/"
        Settings.Translator = 2
        Settings.TranslatorVersion = 1
        Settings.PriorityLayout = True
        Settings.FragmentOnly = False
        Settings.CheckMemory = True
        Settings.DocMemoryCache = False
        Settings.TranslateNumbers = False
        Settings.AppendImprovements = False
        Settings.DefaultTM = 0
        GAdvanced_InitialTag = Settings.Advanced_InitialTag
        GAdvanced_FinalTag = Settings.Advanced_FinalTag
        GGoogleClientKeyId = ""
        GMicrosoftClientAppId = ""
        ' The web services stand-in that .ci/run starts (stubs/WebServices)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:8118")
        Net.ServicePointManager.DefaultConnectionLimit = 20   ' as the program's App.config
        Return myDir
    End Function

    ''' <summary>
    ''' A zip package holding the given parts: name, content, name, content...
    ''' </summary>
    Public Function MakePackage(ByVal myFile As String, ByVal ParamArray parts() As String) As String
        Using myZip As New Ionic.Zip.ZipFile
            For i As Integer = 0 To UBound(parts) Step 2
                myZip.AddEntry(parts(i), parts(i + 1))
            Next
            myZip.Save(myFile)
        End Using
        Return myFile
    End Function

    Public Function ReadPart(ByVal myFile As String, ByVal part As String) As String
        Using myZip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(myFile)
            Using myReader As New StreamReader(myZip(part).OpenReader())
                Return myReader.ReadToEnd()
            End Using
        End Using
    End Function

    Public Const ODT_CONTENT As String = "<office:document-content xmlns:office=""urn:oasis:names:tc:opendocument:xmlns:office:1.0"" xmlns:text=""urn:oasis:names:tc:opendocument:xmlns:text:1.0""><office:body><office:text><text:p>Hello world</text:p><text:p>Good morning</text:p></office:text></office:body></office:document-content>"

End Module
