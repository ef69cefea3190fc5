''' <summary>
''' The engines and the licence server, answered by the web services stand-in, which translates
''' with apertium.
''' </summary>
Public Class EngineTests

    ''' <summary>
    ''' Writes a two-line note, translates it with myTranslateFile and returns the text of
    ''' es_note.txt, or "" when no such file was written, so that failing runs reach their GStatus
    ''' assertions instead of throwing on a missing file.
    ''' </summary>
    Private Function TranslateNote(ByVal myDir As String) As String
        File.WriteAllText(myDir & "note.txt", "The house is red." & vbCrLf & "Good morning")
        myTranslateFile(myDir & "note.txt", True)
        Return If(File.Exists(myDir & "es_note.txt"), File.ReadAllText(myDir & "es_note.txt"), "")
    End Function

    <Fact>
    Public Sub GoogleWebPageTranslates()
        Dim myDir As String = NewWorkDir()
        ' Translator 0 with TranslatorVersion 1 is the case under test; the next test differs only
        ' in TranslatorVersion 0 and a client key.
        Settings.Translator = 0
        Settings.TranslatorVersion = 1

        Dim myResult As String = TranslateNote(myDir)

        Assert.Equal("OK", GStatus)
        Assert.Contains("La casa es roja.", myResult)
        Assert.Contains("Buenos días", myResult)
    End Sub

    <Fact>
    Public Sub GoogleApiV2TranslatesWithAKey()
        Dim myDir As String = NewWorkDir()
        Settings.Translator = 0
        Settings.TranslatorVersion = 0
        GGoogleClientKeyId = "my-key"

        Dim myResult As String = TranslateNote(myDir)

        Assert.Equal("OK", GStatus)
        Assert.Contains("La casa es roja.", myResult)
        Assert.Contains("Buenos días", myResult)
    End Sub

    <Fact>
    Public Sub MicrosoftTranslatesWithAConsentCode()
        Dim myDir As String = NewWorkDir()
        Settings.Translator = 1
        ' An empty refresh token, with the consent code set below, makes the translation obtain a
        ' new token; the assertion at the end checks that one was stored in Settings.
        Settings.RefreshToken = ""
        Settings.MSSeparator = "<p>"
        Settings.MSSeparator2 = "</p>"
        GMicrosoftClientAppId = "my-consent-code"

        Dim myResult As String = TranslateNote(myDir)

        Assert.Equal("OK", GStatus)
        Assert.Contains("La casa es roja.", myResult)
        Assert.Contains("Buenos días", myResult)
        Assert.NotEqual("", Settings.RefreshToken)
    End Sub

    <Fact>
    Public Sub EngineErrorsGiveKo()
        Dim myDir As String = NewWorkDir()
        Settings.Translator = 0
        Settings.TranslatorVersion = 0
        ' No key is set here, so the engine call fails and no es_note.txt text is returned.
        TranslateNote(myDir)
        Assert.Equal("KO", GStatus)   ' no key
        ' A pptx package with one slide holding one text run; a failed engine must leave no
        ' es_deck.pptx behind.
        MakePackage(myDir & "deck.pptx", "ppt/slides/slide1.xml", "<p:sld xmlns:p=""p"" xmlns:a=""a""><a:p><a:t>Hello world</a:t></a:p></p:sld>")
        myTranslateFile(myDir & "deck.pptx", True)
        Assert.Equal("KO", GStatus)
        Assert.False(File.Exists(myDir & "es_deck.pptx"))

        GGoogleClientKeyId = "my-key"
        ' With a key present, only the German target makes this run fail.
        GTo = "de"
        TranslateNote(myDir)
        Assert.Equal("KO", GStatus)   ' a pair apertium lacks
    End Sub

    <Fact>
    Public Sub LicenceServerRefusesTheLicence()
        NewWorkDir()
        Assert.False(CheckLicense("ABCDE-FGHIJ-KLMNO-PQRST-UVWXY"))
    End Sub

    <Fact>
    Public Sub CommandLineLogsItsLicenceProblem()
        Dim myDir As String = NewWorkDir()
        File.WriteAllText(myDir & "note.txt", "Hello world")
        Dim myInfo As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JalvaRio.exe") & """ -document " & myDir & "note.txt -from en -to es -memory " & myDir & " -logfilename " & myDir & "log.txt")
        myInfo.UseShellExecute = False
        myInfo.RedirectStandardOutput = True
        ' Routes the child process's HTTP traffic through the proxy listening on local port 8118.
        myInfo.EnvironmentVariables("http_proxy") = "http://127.0.0.1:8118"
        Using myProcess As Process = Process.Start(myInfo)
            ' Reading standard output to its end before waiting keeps the child from blocking on a
            ' full redirected pipe.
            myProcess.StandardOutput.ReadToEnd()
            Assert.True(myProcess.WaitForExit(60000))
        End Using

        ' The log line is comma-separated with ERROR as a field, and the program stops before
        ' writing any translation.
        Assert.Contains(",ERROR,License problem: please launch interactive Jalvario", File.ReadAllText(myDir & "log.txt"))
        Assert.False(File.Exists(myDir & "es_note.txt"))
    End Sub

End Class
