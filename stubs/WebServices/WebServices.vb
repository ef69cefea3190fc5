' Stand-in for the web services the program calls and that cannot be reached here: Google's
' translate page and API v2, Microsoft's token service and Translator API, and the vendor's
' licence server. It is a small HTTP proxy on 127.0.0.1 that the program reaches through the
' http_proxy setting; https requests come through a CONNECT tunnel and are served with a
' certificate of a local CA (made and trusted by start.sh). Texts are translated for real by
' Debian's apertium. The licence server always refuses.
'
' Usage: mono WebServices.exe <port> <certificate.pfx>
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Web

Module WebServices

    Private Class Request
        Public Method As String
        Public Url As Uri
        Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Body As String = ""
    End Class

    ' ISO codes the program uses, with apertium's codes and English names
    Private ReadOnly Languages As String(,) = {{"en", "eng", "English"}, {"es", "spa", "Spanish"}, {"fr", "fra", "French"},
        {"ca", "cat", "Catalan"}, {"pt", "por", "Portuguese"}, {"it", "ita", "Italian"}, {"de", "deu", "German"},
        {"gl", "glg", "Galician"}, {"ro", "ron", "Romanian"}, {"eu", "eus", "Basque"}, {"oc", "oci", "Occitan"}}

    ' The pairs apertium has installed ("eng-spa"...), read once
    Private ReadOnly InstalledPairs As New Lazy(Of String())(Function() RunApertium({"-l"}, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) p.Trim).ToArray)

    Private myCertificate As X509Certificate2
    Private ReadOnly myAccessTokens As New HashSet(Of String)
    Private ReadOnly myRefreshTokens As New HashSet(Of String)

    Sub Main(ByVal args() As String)
        myCertificate = New X509Certificate2(args(1), "jalvario")
        Dim myListener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        myListener.Start()
        Console.WriteLine("Web services stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim myClient As TcpClient = myListener.AcceptTcpClient()
            Dim myThread As New Threading.Thread(Sub() Serve(myClient))
            myThread.IsBackground = True
            myThread.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal myClient As TcpClient)
        Try
            Using myClient
                Dim myStream As Stream = myClient.GetStream()
                Dim myRequest As Request = ReadRequest(myStream, Nothing)
                If myRequest Is Nothing Then Exit Sub
                If myRequest.Method = "CONNECT" Then
                    Dim myHost As String = myRequest.Url.Host
                    WriteText(myStream, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    Dim mySsl As New SslStream(myStream)
                    mySsl.AuthenticateAsServer(myCertificate, False, SslProtocols.Tls12 Or SslProtocols.Tls11 Or SslProtocols.Tls, False)
                    myStream = mySsl
                    myRequest = ReadRequest(myStream, "https://" & myHost)
                    If myRequest Is Nothing Then Exit Sub
                End If
                Answer(myStream, myRequest)
                myStream.Flush()
            End Using
        Catch ex As Exception
            Console.WriteLine("Error: " & ex.Message)
        End Try
    End Sub

    Private Sub WriteText(ByVal myStream As Stream, ByVal text As String)
        Dim myBytes() As Byte = Encoding.ASCII.GetBytes(text)
        myStream.Write(myBytes, 0, myBytes.Length)
    End Sub

    ''' <summary>
    ''' Reads a request line, its headers and its body. A proxy request names the whole URL; one
    ''' inside a tunnel names a path on the tunnel's host.
    ''' </summary>
    Private Function ReadRequest(ByVal myStream As Stream, ByVal baseUrl As String) As Request
        Dim myHead As New List(Of Byte)
        Do Until myHead.Count >= 4 AndAlso myHead(myHead.Count - 4) = 13 AndAlso myHead(myHead.Count - 3) = 10 AndAlso myHead(myHead.Count - 2) = 13 AndAlso myHead(myHead.Count - 1) = 10
            Dim b As Integer = myStream.ReadByte()
            If b < 0 Then Return Nothing
            myHead.Add(CByte(b))
        Loop
        Dim myLines() As String = Encoding.ASCII.GetString(myHead.ToArray).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim myFirst() As String = myLines(0).Split(" "c)
        Dim myRequest As New Request With {.Method = myFirst(0)}
        For Each myLine As String In myLines.Skip(1)
            Dim i As Integer = myLine.IndexOf(":"c)
            myRequest.Headers(myLine.Substring(0, i).Trim) = myLine.Substring(i + 1).Trim
        Next
        If myRequest.Method = "CONNECT" Then
            myRequest.Url = New Uri("https://" & myFirst(1))
            Return myRequest
        End If
        myRequest.Url = If(baseUrl Is Nothing, New Uri(myFirst(1)), New Uri(baseUrl & myFirst(1)))
        If myRequest.Headers.ContainsKey("Expect") Then WriteText(myStream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
        ' Only a body sized by Content-Length is read, so a chunked body is left unread.
        If myRequest.Headers.ContainsKey("Content-Length") Then
            Dim myBody(CInt(myRequest.Headers("Content-Length")) - 1) As Byte
            Dim myRead As Integer = 0
            While myRead < myBody.Length
                Dim n As Integer = myStream.Read(myBody, myRead, myBody.Length - myRead)
                If n <= 0 Then Exit While
                myRead += n
            End While
            myRequest.Body = Encoding.UTF8.GetString(myBody, 0, myRead)
        End If
        Return myRequest
    End Function

    Private Sub Answer(ByVal myStream As Stream, ByVal myRequest As Request)
        Dim myStatus As Integer = 200
        Dim myType As String = "text/plain"
        Dim myContent As String
        Dim myQuery As Collections.Specialized.NameValueCollection = HttpUtility.ParseQueryString(myRequest.Url.Query)
        Dim myForm As Collections.Specialized.NameValueCollection = HttpUtility.ParseQueryString(myRequest.Body)
        Dim myPath As String = myRequest.Url.Host & myRequest.Url.AbsolutePath
        Console.WriteLine(myRequest.Method & " " & myRequest.Url.ToString)
        Try
            Select Case myPath.ToLower
                Case "translate.google.com/translate_t"
                    myType = "text/html; charset=utf-8"
                    myContent = GooglePage(myForm("text"), myForm("sl"), myForm("tl"))
                Case "www.googleapis.com/language/translate/v2"
                    myType = "application/json; charset=utf-8"
                    myContent = GoogleApi(myForm)
                Case "www.googleapis.com/language/translate/v2/languages"
                    myType = "application/json; charset=utf-8"
                    myContent = GoogleLanguages(myQuery("key"))
                Case "datamarket.accesscontrol.windows.net/v2/oauth2-13"
                    myType = "application/json; charset=utf-8"
                    myContent = MicrosoftToken(myForm)
                Case "api.microsofttranslator.com/v2/http.svc/translate"
                    myType = "application/xml; charset=utf-8"
                    myContent = MicrosoftTranslate(myRequest, myQuery)
                Case "api.microsofttranslator.com/v2/http.svc/getlanguagesfortranslate"
                    myType = "application/xml; charset=utf-8"
                    myContent = MicrosoftLanguages(myQuery("appId"), False)
                Case "api.microsofttranslator.com/v1/http.svc/getlanguagenames"
                    myContent = MicrosoftLanguages(myQuery("appId"), True)
                Case "www.vendor-site.example/jalvario/index.php/license_mngt/getkey",
                     "www.vendor-site.example/jalvario/index.php/license_mngt/checkmaintenance"
                    ' The licence server refuses every licence and makes no key.
                    myType = "text/xml"
                    myContent = "<?xml version=""1.0""?><response><status>ko</status><cause>bad license</cause></response>"
                Case Else
                    myStatus = 404
                    myContent = "Not found"
            End Select
        Catch ex As ServiceException
            myStatus = ex.Status
            myContent = ex.Message
        End Try
        Dim myBytes() As Byte = Encoding.UTF8.GetBytes(myContent)
        WriteText(myStream, "HTTP/1.1 " & myStatus & If(myStatus = 200, " OK", " Error") & vbCrLf &
                  "Content-Type: " & myType & vbCrLf & "Content-Length: " & myBytes.Length & vbCrLf &
                  "Connection: close" & vbCrLf & vbCrLf)
        myStream.Write(myBytes, 0, myBytes.Length)
    End Sub

    Private Class ServiceException
        Inherits Exception
        Public Status As Integer
        Public Sub New(ByVal myStatus As Integer, ByVal message As String)
            MyBase.New(message)
            Status = myStatus
        End Sub
    End Class

    Private Function ApertiumCode(ByVal code As String) As String
        For i As Integer = 0 To Languages.GetUpperBound(0)
            If Languages(i, 0) = code Then Return Languages(i, 1)
        Next
        Return code
    End Function

    ''' <summary>
    ''' The languages that an installed apertium pair translates from, as index rows of Languages.
    ''' </summary>
    Private Function InstalledLanguages() As List(Of Integer)
        Dim myResult As New List(Of Integer)
        For i As Integer = 0 To Languages.GetUpperBound(0)
            ' Only languages that an installed apertium pair translates from are listed, not the
            ' full lists of the real services.
            If InstalledPairs.Value.Any(Function(p) p.StartsWith(Languages(i, 1) & "-")) Then myResult.Add(i)
        Next
        Return myResult
    End Function

    Private Function RunApertium(ByVal args() As String, ByVal input As String) As String
        Dim myInfo As New ProcessStartInfo("apertium", String.Join(" ", args))
        myInfo.UseShellExecute = False
        myInfo.RedirectStandardInput = True
        myInfo.RedirectStandardOutput = True
        myInfo.StandardOutputEncoding = Encoding.UTF8
        Using myProcess As Process = Process.Start(myInfo)
            Dim myInput As New StreamWriter(myProcess.StandardInput.BaseStream, New UTF8Encoding(False))
            myInput.Write(input)
            myInput.Close()
            Dim myOutput As String = myProcess.StandardOutput.ReadToEnd()
            myProcess.WaitForExit()
            Return myOutput
        End Using
    End Function

    ''' <summary>
    ''' Translates each text with apertium, in one run, one line a text. A pair apertium lacks is an
    ''' error 400.
    ''' </summary>
    Private Function Translate(ByVal texts As IList(Of String), ByVal source As String, ByVal target As String) As String()
        Dim myPair As String = ApertiumCode(source) & "-" & ApertiumCode(target)
        If Not InstalledPairs.Value.Contains(myPair) Then
            Throw New ServiceException(400, "Language pair not supported: " & source & "-" & target)
        End If
        ' Line breaks inside a text become spaces because apertium gets one text per line. The
        ' real services keep them.
        Dim myInput As String = String.Join(vbLf, texts.Select(Function(t) If(t, "").Replace(vbCr, " ").Replace(vbLf, " ")))
        Dim myLines() As String = RunApertium({"-u", myPair}, myInput & vbLf).Split({vbLf}, StringSplitOptions.None)
        Dim myResult(texts.Count - 1) As String
        For i As Integer = 0 To texts.Count - 1
            myResult(i) = If(i < myLines.Length, myLines(i), "")
        Next
        Return myResult
    End Function

    ''' <summary>
    ''' Google's translate page: each line of the text as a span of the result box, the "____"
    ''' separator lines kept as they are.
    ''' </summary>
    Private Function GooglePage(ByVal text As String, ByVal source As String, ByVal target As String) As String
        Dim myLines() As String = If(text, "").Replace(vbCrLf, vbLf).Split(vbLf(0))
        Dim myTranslated() As String = Translate(myLines, source, target)
        Dim myPage As New StringBuilder("<html><body><div id=gt-res-content><span id=result_box class=""long_text"">")
        For i As Integer = 0 To myLines.Length - 1
            Dim myText As String = If(myLines(i).Trim = "____", myLines(i).Trim, myTranslated(i))
            myPage.Append("<span title=""" & HttpUtility.HtmlAttributeEncode(myLines(i)) & """ onmouseover=""this.style.backgroundColor='#ebeff9'"" onmouseout=""this.style.backgroundColor='#fff'"">" & HttpUtility.HtmlEncode(myText) & "</span>")
        Next
        myPage.Append("</span></div></body></html>")
        Return myPage.ToString
    End Function

    Private Sub CheckGoogleKey(ByVal key As String)
        ' Any non-empty key passes, whereas the real service checks it.
        If String.IsNullOrEmpty(key) Then Throw New ServiceException(400, "{""error"":{""code"":400,""message"":""Bad Request: key required""}}")
    End Sub

    Private Function GoogleApi(ByVal myForm As Collections.Specialized.NameValueCollection) As String
        CheckGoogleKey(myForm("key"))
        ' Only the form body is read, so texts sent as q in a GET query string are not seen,
        ' though Google's API v2 accepts them there too.
        Dim myTexts() As String = If(myForm.GetValues("q"), {})
        Dim myTranslated() As String = Translate(myTexts, myForm("source"), myForm("target"))
        Return "{""data"":{""translations"":[" & String.Join(",", myTranslated.Select(Function(t) "{""translatedText"":" & JsonString(HttpUtility.HtmlEncode(t)) & "}")) & "]}}"
    End Function

    Private Function GoogleLanguages(ByVal key As String) As String
        CheckGoogleKey(key)
        Return "{""data"":{""languages"":[" & String.Join(",", InstalledLanguages.Select(Function(i) "{""language"":""" & Languages(i, 0) & """,""name"":""" & Languages(i, 2) & """}")) & "]}}"
    End Function

    Private Function JsonString(ByVal text As String) As String
        Return """" & text.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    ''' <summary>
    ''' Microsoft's token service: a consent code (authorization code) or a refresh token it issued
    ''' gives a new access token.
    ''' </summary>
    Private Function MicrosoftToken(ByVal myForm As Collections.Specialized.NameValueCollection) As String
        Dim myRefresh As String = ""
        Select Case myForm("grant_type")
            Case "authorization_code"
                If String.IsNullOrEmpty(myForm("code")) Then Throw New ServiceException(400, "{""error"":""invalid_grant""}")
                myRefresh = Guid.NewGuid.ToString("N")
                SyncLock myRefreshTokens
                    myRefreshTokens.Add(myRefresh)
                End SyncLock
            Case "refresh_token"
                SyncLock myRefreshTokens
                    If Not myRefreshTokens.Contains(myForm("refresh_token")) Then Throw New ServiceException(400, "{""error"":""invalid_grant""}")
                End SyncLock
            Case Else
                Throw New ServiceException(400, "{""error"":""unsupported_grant_type""}")
        End Select
        Dim myAccess As String = Guid.NewGuid.ToString("N")
        SyncLock myAccessTokens
            myAccessTokens.Add(myAccess)
        End SyncLock
        ' Tokens are never dropped, so an access token still works after the 600 seconds stated
        ' here, unlike the real service.
        Return "{""access_token"":""" & myAccess & """,""token_type"":""bearer"",""expires_in"":""600""," &
               If(myRefresh = "", "", """refresh_token"":""" & myRefresh & """,") & """scope"":""" & myForm("scope") & """}"
    End Function

    ''' <summary>
    ''' Microsoft's Translate: the text between the tags is translated, the tags kept, and the whole
    ''' returned encoded inside a string element.
    ''' </summary>
    Private Function MicrosoftTranslate(ByVal myRequest As Request, ByVal myQuery As Collections.Specialized.NameValueCollection) As String
        Dim myAuthorization As String = ""
        myRequest.Headers.TryGetValue("Authorization", myAuthorization)
        SyncLock myAccessTokens
            If Not myAuthorization.StartsWith("Bearer ") OrElse Not myAccessTokens.Contains(myAuthorization.Substring(7)) Then
                Throw New ServiceException(401, "Invalid token")
            End If
        End SyncLock
        ' No contentType parameter is read, so text between angle brackets is always kept
        ' untranslated as a tag.
        Dim myParts() As String = RegularExpressions.Regex.Split(If(myQuery("text"), ""), "(<[^>]*>)")
        Dim myTexts As List(Of String) = myParts.Where(Function(p, i) i Mod 2 = 0).ToList
        Dim myTranslated() As String = Translate(myTexts, myQuery("from"), myQuery("to"))
        For i As Integer = 0 To myParts.Length - 1 Step 2
            myParts(i) = If(myTexts(i \ 2) = "", "", myTranslated(i \ 2))
        Next
        Return "<string xmlns=""http://schemas.microsoft.com/2003/10/Serialization/"">" & HttpUtility.HtmlEncode(String.Concat(myParts)) & "</string>"
    End Function

    Private Function MicrosoftLanguages(ByVal appId As String, ByVal names As Boolean) As String
        ' Any non-empty appId is accepted.
        If String.IsNullOrEmpty(appId) Then Throw New ServiceException(400, "AppId is required")
        ' Names always come in English. No locale parameter is read, unlike the real
        ' GetLanguageNames.
        If names Then Return String.Join(vbCrLf, InstalledLanguages.Select(Function(i) Languages(i, 2)))
        Return "<ArrayOfstring xmlns=""http://schemas.microsoft.com/2003/10/Serialization/Arrays"">" &
               String.Concat(InstalledLanguages.Select(Function(i) "<string>" & Languages(i, 0) & "</string>")) & "</ArrayOfstring>"
    End Function

End Module
