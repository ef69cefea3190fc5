' Drives document translation and its translation memories (TMs). MyTranslation clears shared
' tables and hands the file to a per-format translator. myGetXmlStrings fills a sentence table
' with one entry per text node, and a segment table whose runs of sentences are tied together by
' [first, last] index pairs in mySegmentsLinks. InsertImprovementAndCacheBeforeTranslation answers
' entries from the loaded TM and cache tables and packs the rest into AllStrings;
' CommonTranslation sends text to an engine, and InsertImprovementAfterTranslation spreads the
' engine output back by position for mySetXmlStrings to write into a template XML file. The shared
' arrays end at their first Nothing entry, so every loop stops there and every writer must keep
' that terminator. SaveImprovements reloads the TM table, merges the user's edits, and rewrites
' the TM files and the per-document cache.
Imports System.IO
Imports System.Runtime.Serialization.Json
Imports System.Xml
Imports System.Net
Imports System.Web
Imports System.Text
Imports System.Globalization
Imports System.Threading
Imports Newtonsoft.Json.Linq

Module MyTranslate

    ' Translator Constant
    Public Const GOOGLE_SEPARATOR As String = vbCr + vbLf + "____" + vbCr + vbLf
    Public Const GOOGLE_NBMAX As Integer = 200 ' fixed google limitation
    Public Const GOOGLE_PREFIXEDATA_V1 As String = "q="
    ''' <summary>
    ''' Marker placed between translated items by Googlereplace and MicrosoftTranslation, so one
    ''' engine reply can be split back into its items. Addbr also turns a bare UNDER_SEPARATOR line
    ''' into this marker.
    ''' </summary>
    Public Const READ_SEPARATOR As String = "<br>____<br>"
    Public Const UNDER_SEPARATOR As String = "____"
    Public Const BR_SEPARATOR As String = "<br>"

    ''' <summary>
    ''' Cleared at the start of CommonTranslation and set to True by any engine failure; callers
    ''' read it after the call returns, because the failing call returns an empty string.
    ''' </summary>
    Public myTranslationError As Boolean
    ''' <summary>
    ''' Microsoft access token reused across calls to MicrosoftTranslation. It is dropped to Nothing
    ''' after a failed translate request, which makes the next pass fetch a new one.
    ''' </summary>
    Private token As AdmAccessToken = Nothing

    Public Function GetReadSeparator(from As String) As String
        ' Thai source text uses the plain "<br>" marker for every engine except LecTranslator;
        ' every other case uses the framed underscore marker.
        If from = "th" And Not My.Settings.Translator = TranslatorChoice.LecTranslator Then
            Return BR_SEPARATOR
        Else
            Return READ_SEPARATOR
        End If
    End Function

    Public Function GetGoogleSeparator(from As String) As String
        ' Thai items are split on a bare LF instead of the framed separator.
        If from = "th" Then
            Return vbLf
        Else
            Return GOOGLE_SEPARATOR
        End If
    End Function

    ''' <summary>
    ''' return -1 if too big
    ''' </summary>
    Public Function TraductionItermediaire(ByVal iMaxInter As Integer, ByVal TailleChaine As Integer) As Integer
        ' Zero means the packet still fits; -1 tells the caller to stop adding to it. The Do block
        ' runs exactly once, because Exit Do ends it unconditionally.
        Dim iInter As Integer = 0
        Do

            Select Case My.Settings.Translator
                Case TranslatorChoice.GoogleTranslate
                    Select Case My.Settings.TranslatorVersion
                        Case GoogleTranslatorVersion.OneTranslation
                            ' The single-request web mode has two limits: the item count and the
                            ' text length. For example, iMaxInter = 200 returns -1 even for a
                            ' short string, and so does any length at or above the configured web
                            ' packet size.
                            If (iMaxInter >= GOOGLE_NBMAX) Or (TailleChaine >= My.Settings.GoogleWebpacketsize) Then
                                iInter = -1
                            End If
                        Case GoogleTranslatorVersion.MultipleTranslation
                            ' The API mode checks only the accumulated length against its own
                            ' packet size; the number of items is not limited here.
                            If (TailleChaine >= My.Settings.GoogleV2packetsize) Then
                                iInter = -1
                            End If
                    End Select

                Case TranslatorChoice.MicrosoftTranslator
                    ' For LecTranslator no case matches, so the result stays 0 and the packet is
                    ' never reported as too big.
                    If (TailleChaine >= My.Settings.MSpacketsize) Then
                        iInter = -1
                    End If

            End Select

            Exit Do
        Loop
        Return iInter
    End Function

    Public Function Addbr(ByVal MaChaine As String) As String
        ' The match must be exact: "____" becomes "<br>____<br>", while " ____" or "a____" passes
        ' through unchanged.
        If MaChaine = UNDER_SEPARATOR Then
            Return READ_SEPARATOR
        Else
            Return MaChaine
        End If
    End Function

    ''' <summary>
    ''' Retourne la chaine de translation
    ''' </summary>
    Public Function myGetFromString(ByVal i As Integer) As String

        ' Maps a sentence's origin code to the label shown to the user. TM hits are stored as
        ' CACHE_FROM_IMPROVEMENT plus the TM index (see
        ' InsertImprovementAndCacheBeforeTranslation). So index -1, the single legacy TM file,
        ' shows "TM (STD)"; index 0, the local TM, shows "TM (local)"; and index 3 shows "TM (3)".
        Select Case ToBeTranslatedStrings(i)
            Case BLANK_TRANSLATION
                Return "  "
            Case CACHE_TRANSLATION
                Return "CACHE"
            Case TM_NOT_FOUND
                Return "ENGINE"
            Case TRANSLATE_AS_NUMBER
                Return "NUMBER"
            Case CACHE_FROM_IMPROVEMENT - 1
                Return "TM (STD)"
            Case CACHE_FROM_IMPROVEMENT
                Return "TM (local)"
            Case Else
                ' Subtracting the base recovers the TM index, which is its position in the TM
                ' management list and starts at 1.
                Return "TM (" & ToBeTranslatedStrings(i) - CACHE_FROM_IMPROVEMENT & ")"
        End Select
    End Function

    ''' <summary>
    ''' Retourne la chaine de translation
    ''' </summary>
    Public Function myGetFromSegment(ByVal i As Integer) As String

        ' Same mapping as myGetFromString, but for the segment table's origin codes.
        Select Case ToBeTranslatedSegments(i)
            Case BLANK_TRANSLATION
                Return "  "
            Case CACHE_TRANSLATION
                Return "CACHE"
            Case TM_NOT_FOUND
                Return "ENGINE"
            Case TRANSLATE_AS_NUMBER
                Return "NUMBER"
            Case CACHE_FROM_IMPROVEMENT - 1
                Return "TM (STD)"
            Case CACHE_FROM_IMPROVEMENT
                Return "TM (local)"
            Case Else
                Return "TM (" & ToBeTranslatedSegments(i) - CACHE_FROM_IMPROVEMENT & ")"
        End Select
    End Function


    ''' <summary>
    ''' Set XmlStrings file from the translated string and the template file
    ''' </summary>
    Public Sub mySetXmlStrings(ByVal myFile As String, mytranslatedFile As String, ByVal mySegmentTag As String, ByVal myFramentTag As String, ByVal indexsegmentsinit As Integer, indexsentencesinit As Integer, ByVal Improve As Boolean)
        ' In segment mode this walks the sentence indices in step with the text nodes. A segment's
        ' translation is written only when this counter equals the segment's first sentence.
        Dim indexSentencesTm As Integer
        Dim index As Integer
        Dim myTagFound As Boolean = False

        Dim myName, myString As String
        Dim isSelfClosing As Boolean
        Dim j As Integer

        Dim reader As XmlReader = Nothing
        Dim writer As XmlWriter = Nothing

        ' PriorityLayout selects sentence mode: each qualifying text node takes the next entry in
        ' order. Otherwise segment mode starts at the first segment of this file and takes the
        ' sentence counter from that segment's link; without a link the counter stays 0.
        If My.Settings.PriorityLayout Then
            index = indexsentencesinit
        Else
            'Find the last sentences index from ReBuildResultStrings
            index = indexsegmentsinit
            If mySegmentsLinks(index) IsNot Nothing Then
                indexSentencesTm = mySegmentsLinks(index)(0)
            End If
        End If

        myName = ""
        Try
            ' The template is copied node by node to the output file; only text inside fragment
            ' elements is replaced, and every other node type is reproduced as read.
            reader = XmlReader.Create(myFile)
            writer = XmlWriter.Create(mytranslatedFile)

            While reader.Read()
                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        ' myName keeps the most recently opened element, so text that follows an
                        ' end tag is still judged by the name of the last element that started.
                        myName = reader.Name
                        writer.WriteStartElement(reader.Prefix, reader.LocalName, reader.NamespaceURI)
                        ' The reader reports no EndElement for a self-closing element, so its end
                        ' tag must be written here. Without this, the writer would nest later
                        ' content inside that element.
                        isSelfClosing = reader.IsEmptyElement

                        writer.WriteAttributes(reader, True)
                        If isSelfClosing Then
                            writer.WriteEndElement()
                        End If

                    Case XmlNodeType.Text
                        ' And binds tighter than Or, so the first group reads (demo and index <
                        ' 20) or not demo or translator setting 2. The InStr test is a substring
                        ' test on the tag list, so any element name found anywhere inside
                        ' myFramentTag qualifies.
                        If (DEMO_VERSION = 1 And index < 20 Or DEMO_VERSION = 0 Or My.Settings.Translator = 2) And InStr(myFramentTag, myName) > 0 Then

                            If My.Settings.PriorityLayout Then
                                ' InsertBlanc copies the source's leading and trailing spaces onto
                                ' the translation, because engines can drop them. The padded text
                                ' is stored back so later readers of tString see the same value.
                                myString = InsertBlanc(myStrings(index), tString(index))
                                tString(index) = myString
                                writer.WriteString(myString)
                                index += 1
                            Else


                                If mySegmentsLinks(index) IsNot Nothing Then
                                    'First SegmentLink must match
                                    If mySegmentsLinks(index)(0) = indexSentencesTm Then
                                        myTagFound = True
                                        ' Every sentence of the segment must have a result (or a
                                        ' rebuilt result when Improve is set) before the
                                        ' per-sentence write is used; one blank result falls back
                                        ' to the segment text.
                                        For j = mySegmentsLinks(index)(0) To mySegmentsLinks(index)(1)
                                            If Not Improve Then
                                                If Trim(ResultStrings(j)) = "" Then
                                                    myTagFound = False
                                                    Exit For
                                                End If
                                            Else
                                                If Trim(ReBuildResultStrings(j)) = "" Then
                                                    myTagFound = False
                                                    Exit For
                                                End If
                                            End If
                                        Next

                                        If Not myTagFound Then
                                            myString = InsertBlanc(mySegments(index), tString(index))
                                            tString(index) = myString
                                            writer.WriteString(myString)
                                        Else
                                            'insert translation in the same line (no more)
                                            myString = InsertBlanc(mySegments(index), tString(index))
                                            tString(index) = myString
                                            If Not Improve Then
                                                writer.WriteString(ResultStrings(indexSentencesTm))
                                            Else
                                                writer.WriteString(ReBuildResultStrings(indexSentencesTm))
                                            End If
                                        End If

                                        ' Moving to the next segment now means the segment's
                                        ' remaining text nodes fail the first-sentence test and
                                        ' take the else branch. The counter reaches the next
                                        ' segment's first sentence exactly when this segment's
                                        ' nodes are used up.
                                        If mySegmentsLinks(index + 1) IsNot Nothing Then
                                            'move to the next segment when its link exists
                                            index += 1
                                        End If
                                    Else

                                        ' Later text nodes of the segment get their own sentence
                                        ' translations only when the first node chose per-sentence
                                        ' output; otherwise they are left empty, because the
                                        ' segment text already holds everything.
                                        If myTagFound Then
                                            If Not Improve Then
                                                writer.WriteString(ResultStrings(indexSentencesTm))
                                            Else
                                                writer.WriteString(ReBuildResultStrings(indexSentencesTm))
                                            End If
                                        End If

                                    End If

                                    ' Advances for every text node of a linked segment, matching
                                    ' myGetXmlStrings, which assigned one sentence to each text
                                    ' node.
                                    indexSentencesTm += 1
                                End If

                            End If
                        Else
                            writer.WriteString(reader.Value)
                        End If

                    Case XmlNodeType.CDATA
                        writer.WriteCData(reader.Value)
                    Case XmlNodeType.ProcessingInstruction
                        writer.WriteProcessingInstruction(reader.Name, reader.Value)
                    Case XmlNodeType.Comment
                        writer.WriteComment(reader.Value)
                    Case XmlNodeType.XmlDeclaration
                        ' The XML declaration is re-emitted as a processing instruction with the
                        ' same name and value, followed by a single space.
                        writer.WriteProcessingInstruction(reader.Name, reader.Value)
                        writer.WriteWhitespace(" ")
                    Case XmlNodeType.Document
                        writer.WriteNode(reader, True)
                    Case XmlNodeType.DocumentType
                        writer.WriteDocType(reader.Name, 1, 1, 1)
                    Case XmlNodeType.EntityReference
                        writer.WriteEntityRef(reader.Name)
                    Case XmlNodeType.EndElement
                        writer.WriteFullEndElement()
                    Case XmlNodeType.Attribute
                        writer.WriteAttributes(reader, True)
                    Case XmlNodeType.SignificantWhitespace
                        writer.WriteWhitespace(reader.Value)
                    Case XmlNodeType.Whitespace
                        writer.WriteWhitespace(reader.Value)
                    Case Else
                        writer.WriteNode(reader, True)
                End Select
            End While

        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Extract String from Xml file
    ''' return sentence index
    ''' </summary>
    Public Function myGetXmlStrings(ByVal myFile As String, ByVal mySegmentTag As String, ByVal myFramentTag As String, ByRef indexSegments As Integer, ByRef indexSentences As Integer, ByVal Improve As Boolean) As Integer

        Dim myName As String
        Dim MylistofSegments() As String

        ' Working copies of the ByRef counters, written back at the end. The segment counter
        ' starts one below, so the first segment element lands exactly on indexSegments.
        Dim iSentences As Integer = indexSentences
        Dim iSegments As Integer = indexSegments - 1

        Dim reader As XmlReader = Nothing

        ' The segment tag list is comma-separated and matched exactly per name, unlike the
        ' substring test used for fragment tags.
        MylistofSegments = Split(mySegmentTag, ",")
        myName = ""
        Try
            reader = XmlReader.Create(myFile)

            While reader.Read()
                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        myName = reader.Name

                        For Each mystr In MylistofSegments
                            If mystr = myName Then
                                ' On a segment element the counter moves from -1 to its first
                                ' slot, or advances only when the current slot already has text.
                                ' An empty segment element therefore reuses its slot: two <p>
                                ' elements with no text between them share one segment.
                                If iSegments < 0 Then
                                    iSegments += 1
                                Else
                                    If mySegments(iSegments) <> Nothing Then iSegments += 1
                                End If
                                Exit For
                            End If
                        Next

                    Case XmlNodeType.Text
                        If InStr(myFramentTag, myName) > 0 Then
                            ' Text met before any segment element is recorded only as a sentence,
                            ' with no segment or link.
                            If iSegments >= 0 Then
                                If mySegments(iSegments) = Nothing Then
                                    ' The first text node of a segment opens the link {n, n};
                                    ' later nodes append their text and extend the end. For
                                    ' example, nodes recorded as sentences 7 and 8 give the joined
                                    ' text and the link {7, 8}.
                                    mySegments(iSegments) = reader.Value
                                    mySegmentsLinks(iSegments) = {iSentences, iSentences}
                                Else
                                    mySegments(iSegments) = mySegments(iSegments) & reader.Value
                                    mySegmentsLinks(iSegments)(1) = iSentences
                                End If
                            End If

                            ' Every qualifying text node becomes its own sentence, whether or not
                            ' it belongs to a segment.
                            myStrings(iSentences) = reader.Value
                            iSentences += 1

                            ' In the demo build, reading stops after 20 sentences unless the
                            ' translator setting equals 2; this matches the 20-entry limit in
                            ' mySetXmlStrings.
                            If DEMO_VERSION = 1 And Not My.Settings.Translator = 2 Then
                                If iSentences >= 20 Then
                                    If reader IsNot Nothing Then
                                        reader.Close()
                                    End If
                                    Exit While
                                End If
                            End If

                        End If

                End Select
            End While
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

        'Remove last empty segment
        If iSegments >= 0 Then
            ' A trailing segment element that never received text has no link; stepping back keeps
            ' it out of the count. Earlier empty slots were already reused, so only the last one
            ' can be empty.
            If mySegmentsLinks(iSegments) Is Nothing Then
                iSegments -= 1
            End If
        End If

        ' The ByRef counters now hold the next free slots, so the next file appends after this
        ' one. The return value equals the new sentence count.
        indexSegments = iSegments + 1
        indexSentences = iSentences
        Return iSentences

    End Function

    Public Function Googlereplace(ByVal MaChaine As String) As String
        Dim firstitem As Boolean = False
        Dim indexItem As Integer = 1
        Dim sReturn As String
        Dim i, j, k As Integer

        Dim BufLigne As String = MaChaine
        sReturn = ""
        Dim CurrentLigne As String = ""

        ' Parsing depends on the engine mode: screen-scraped HTML for the single web request, or
        ' the API's JSON reply.
        Select Case My.Settings.TranslatorVersion
            Case GoogleTranslatorVersion.OneTranslation

                ' Each pass cuts BufLigne up to the next span and takes that span's text; the loop
                ' ends when no "<span title=" remains.
                While Not firstitem
                    i = BufLigne.IndexOf("<span title=")
                    If i >= 0 Then
                        BufLigne = BufLigne.Remove(0, i)
                        i = BufLigne.IndexOf("'#fff'"">")
                        BufLigne = BufLigne.Remove(0, i)
                        BufLigne = BufLigne.Remove(0, 8) ' remove the word '#fff">
                        j = BufLigne.IndexOf("<span title=")
                        ' j is where the next span starts and k is the first CR. Together they
                        ' decide whether this span ends the current output line.
                        k = BufLigne.IndexOf(vbCr)
                        If j < 0 Then
                            Try
                                ' When no CR remains, IndexOf gives -1 and Mid throws on the
                                ' negative length, so the Catch takes the text up to the closing
                                ' span tag instead.
                                CurrentLigne = CurrentLigne & Mid(BufLigne, 1, BufLigne.IndexOf(vbCr))
                            Catch
                                CurrentLigne = CurrentLigne & Mid(BufLigne, 1, BufLigne.IndexOf("</span>"))
                            End Try
                            If indexItem = 1 Then
                                ' Lines are joined with no delimiter of their own. A line that is
                                ' exactly the underscore separator becomes READ_SEPARATOR, and
                                ' that is what splits items in the result.
                                sReturn = Addbr(CurrentLigne)
                                indexItem = 2
                            Else
                                sReturn = sReturn & Addbr(CurrentLigne)
                            End If
                            CurrentLigne = ""
                        Else
                            ' When the first CR lies beyond the next span, the current span does
                            ' not end the line; its text is kept in CurrentLigne and the next span
                            ' is appended to it.
                            If k > j Then
                                CurrentLigne = CurrentLigne & Mid(BufLigne, 1, BufLigne.IndexOf("</span>"))
                            Else
                                Try
                                    CurrentLigne = CurrentLigne & Mid(BufLigne, 1, BufLigne.IndexOf(vbCr))
                                Catch
                                    CurrentLigne = CurrentLigne & Mid(BufLigne, 1, BufLigne.IndexOf("</span>"))
                                End Try
                                If indexItem = 1 Then
                                    sReturn = Addbr(CurrentLigne)
                                    indexItem = 2
                                Else
                                    sReturn = sReturn & Addbr(CurrentLigne)
                                End If
                                CurrentLigne = ""
                            End If

                        End If
                    Else
                        firstitem = True
                    End If
                End While


            Case GoogleTranslatorVersion.MultipleTranslation

                ' A missing data.translations path yields Nothing, and the property access below
                ' then throws; GoogleTranslation catches that and reports an access error.
                Dim jcommand As JObject = JObject.Parse(MaChaine)
                Dim translations As JToken = jcommand.SelectToken("data.translations")

                ' Example: three translations A, B and C give "A<br>____<br>B<br>____<br>C", each
                ' HTML-decoded. A non-array value is returned as its single translatedText without
                ' decoding.
                If translations.Type = JTokenType.Array Then
                    indexItem = 0
                    For Each translation As JToken In translations
                        If indexItem = 0 Then
                            sReturn = HttpUtility.HtmlDecode(translation.SelectToken("translatedText"))
                            indexItem = 1
                        Else
                            CurrentLigne = HttpUtility.HtmlDecode(translation.SelectToken("translatedText"))
                            sReturn = sReturn & READ_SEPARATOR & CurrentLigne
                        End If
                    Next
                Else
                    sReturn = translations.SelectToken("translatedText")
                End If

        End Select

        Return (sReturn)
    End Function

    ''' <summary>
    ''' FROM DATATXT TO "CACHE" FILE NAME
    ''' </summary>
    Public Function GetFileNameFromPath(ByVal sPath As String) As String
        ' InStrRev gives 0 when there is no backslash, so the whole string is returned.
        ' "C:\a\b.doc" gives "b.doc". "/" counts as a separator too.
        GetFileNameFromPath = Right(sPath, Len(sPath) - Max(InStrRev(sPath, "\"), InStrRev(sPath, "/")))
    End Function

    ''' <summary>
    ''' FROM DATATXT TO "CACHE" PATH NAME
    ''' </summary>
    Public Function GetPathFromPath(ByVal sPath As String) As String
        ' Keeps everything up to and including the last "\" or "/": "C:\a\b.doc" gives "C:\a\",
        ' and a bare name gives "".
        GetPathFromPath = Left(sPath, Max(InStrRev(sPath, "\"), InStrRev(sPath, "/")))
    End Function

    ''' <summary>
    ''' GET ppt EXTENTION IF 2007 = ppt
    ''' </summary>
    Public Function Get2007Complement(ByVal sPath As String) As String
        Get2007Complement = ""
        ' Only the last character is tested, so any path ending in "x" (.pptx, .docx, .xlsx) gets
        ' ".ppt" and every other path gets "".
        If Right(sPath, 1) = "x" Then Get2007Complement = ".ppt"
    End Function

    ''' <summary>
    ''' ENCODE URL
    ''' </summary>
    Public Function UrlEncode(ByVal stTexte As String) As String
        Dim Ascii As Integer
        Dim i As Long
        Dim myByte As String
        Dim Retour As String = Nothing

        ' Letters and digits pass through and a space becomes "+". Everything else becomes % and
        ' the last two hex digits of its Asc code, so "a-b c" gives "a%2Db+c". An empty input
        ' returns Nothing, not "".
        For i = 1 To Len(stTexte)
            myByte = Mid(stTexte, i, 1)
            Ascii = Asc(Mid(stTexte, i, 1))
            If InStr(1, "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", myByte) > 0 Then
                Retour = Retour & myByte
            ElseIf myByte = " " Then
                Retour = Retour & "+"
            ElseIf Ascii = 145 Then       ' Apostrophe
                Retour = Retour & "%27"
            ElseIf Ascii = 171 Or Ascii = 187 Then    ' guillemets
                Retour = Retour & "%22"
            ElseIf Ascii = 160 Then       ' Espace insécable
                Retour = Retour & "%20"
            Else
                Retour = Retour & "%" & Right("0" & Hex(Asc(myByte)), 2)
            End If
        Next i
        UrlEncode = Retour
    End Function

    ''' <summary>
    ''' Extract displayed string from Flash file
    ''' </summary>
    Public Function ExtractDisplayed(ByVal sString As String, ByRef debut As Long, ByRef fin As Long) As String

        ' The whole string is treated as displayed text; debut and fin are not changed.
        ExtractDisplayed = sString

    End Function

    ''' <summary>
    ''' Insert displayed string into Flash file string
    ''' </summary>
    Public Function InsertDisplayed(ByVal sString As String, ByVal iString As String, ByVal debut As Long, ByVal fin As Long) As String
        ' Replaces characters debut through fin-1 of iString with sString. For example, "abcdef"
        ' with debut 3, fin 5 and sString "XY" gives "ab" & "XY" & "ef" = "abXYef". A debut of 1
        ' or less keeps no prefix.
        InsertDisplayed = ""
        If debut > 1 Then
            InsertDisplayed = Mid(iString, 1, debut - 1)
        End If
        ' When fin is below 1, Max moves the start to the first character and the length runs past
        ' the end, so Mid returns the whole of iString as the tail.
        InsertDisplayed = InsertDisplayed & sString & Mid(iString, Max(fin, 1), Len(iString) - fin + 1)
    End Function

    ''' <summary>
    ''' INSERT BLANK AROUND STRING (TRANSLATE DO SOMETIME SUPPRESS BLANKS)
    ''' </summary>
    Public Function InsertBlanc(ByVal FromString As String, ByVal ToString As String) As String
        Dim j As Integer = 0
        Dim sReturn As String
        Dim sBuf As String
        Dim iIndexL, iIndexR As Integer
        iIndexL = 0
        iIndexR = 0

        ' Counts leading spaces of FromString. For example, "  Hello " with ToString "Bonjour"
        ' gives iIndexL 2, iIndexR 1 and the result "  Bonjour ".
        sBuf = Mid(FromString, iIndexL + 1, 1)
        While iIndexL < Len(FromString) And sBuf = " "
            sBuf = Mid(FromString, iIndexL + 1, 1)
            If sBuf = " " Then
                iIndexL = iIndexL + 1
            Else
                Exit While
            End If
        End While

        ' A string made only of spaces is all leading spaces: "   " yields three spaces plus the
        ' trimmed translation, and the trailing count stays 0. An empty FromString yields just
        ' Trim(ToString).
        If iIndexL <> Len(FromString) Then
            j = Len(FromString)
            While j > 0
                sBuf = Mid(FromString, j, 1)
                If sBuf = " " Then
                    j = j - 1
                    iIndexR = iIndexR + 1
                Else
                    Exit While
                End If
            End While
        End If
        sReturn = ""
        j = 0
        While j < iIndexL
            sReturn = sReturn & " "
            j = j + 1
        End While
        ' Trim removes only spaces from the translation, so its own edge spaces are replaced by
        ' the source's counts.
        sReturn = sReturn & Trim(ToString)
        j = 0
        While j < iIndexR
            sReturn = sReturn & " "
            j = j + 1
        End While

        Return sReturn
    End Function

    ''' <summary>
    ''' Initialisation
    ''' </summary>
    Public Sub MyTranslationInit()

        Dim i As Integer

        ' Clears only the tables that the per-format translators rebuild. The loop bound comes
        ' from ReBuildResultStrings, so mySegments and mySegmentsLinks must be at least as long.
        For i = 0 To ReBuildResultStrings.Length - 1
            ReBuildResultStrings(i) = Nothing
            mySegments(i) = Nothing
            mySegmentsLinks(i) = Nothing
        Next

        'Init SaveTo by comboboxes
        Call TranslateDir.SetStringFromDatagrid()

    End Sub

    ''' <summary>
    ''' TRANSLATION call from TranslateDir module with FileToTranslate as full path
    ''' </summary>
    Sub MyTranslation(ByVal FileToTranslate As String, Optional Improve As Boolean = False)

        ' The cases are three-character codes: "ocx", "ptx", "lsx" and "lsm" match the endings of
        ' .docx, .pptx, .xlsx and .xlsm. Each known type clears the segment tables before its
        ' translator runs.
        Select Case GTypeTranslation

            Case "doc", "ocx"
                Call MyTranslationInit()
                Call WordFileTranslator.MyWordTranslation(FileToTranslate, Improve)

            Case "ppt", "ptx"
                Call MyTranslationInit()
                Call PowerPointTranslator.MyPptTranslation(FileToTranslate, Improve)

            Case "odt", "ods", "odp"
                Call MyTranslationInit()
                Call OdfTranslation.MyOdfTranslation(FileToTranslate, Improve)

            Case "txt"
                Call MyTranslationInit()
                Call TextFileTranslator.MyTextTranslation(FileToTranslate, Improve)

            Case "xml"
                Call MyTranslationInit()
                Call XmlTranslator.MyXmlTranslation(FileToTranslate, Improve)

            Case "lsx", "lsm"
                Call MyTranslationInit()
                Call ExcelTranslator.MyExcelTranslation(FileToTranslate, Improve)

            Case Else
                ' Unknown types only warn; the tables are left untouched and nothing is
                ' translated.
                myWarningMsgBox("Select a '.doc(x)', '.od*', '.ppt(x)', '.xls(xm)', '.xml' or '.txt' file")

        End Select


    End Sub

    ''' <summary>
    ''' TRANSLATION
    ''' </summary>
    Public Function CommonTranslation(ByVal MyString As String, ByVal LFrom As String, ByVal LTo As String) As String

        Dim myResultString As String = ""
        Dim myPreviousCultureInfo As CultureInfo
        ' Reset before every call, so the flag reports only this call's engine failure.
        myTranslationError = False

        myPreviousCultureInfo = Thread.CurrentThread.CurrentCulture
        ' Culture-sensitive conversions during the engine call use en-US. The caller's culture is
        ' put back afterwards; both engines catch their own errors, so control always reaches the
        ' restore.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        Select Case My.Settings.Translator
            Case TranslatorChoice.GoogleTranslate
                myResultString = GoogleTranslation(MyString, LFrom, LTo)
            Case TranslatorChoice.MicrosoftTranslator
                myResultString = MicrosoftTranslation(MyString, LFrom, LTo)
            Case TranslatorChoice.LecTranslator
                ' The text is returned unchanged. Any Translator value not listed leaves the empty
                ' result with no error flag.
                myResultString = MyString   ' In case of custom translation  
        End Select

        Thread.CurrentThread.CurrentCulture = myPreviousCultureInfo

        Return myResultString

    End Function

    Public Function GoogleTranslation(ByVal MyString As String, ByVal LFrom As String, ByVal LTo As String) As String

        Dim myResultString, filterString, BufData As String
        Dim myRequest As HttpWebRequest
        Dim myResponse As HttpWebResponse
        Dim Reader As StreamReader
        Dim PostData As Stream
        Dim PostStream As StreamWriter
        Dim sEncoding As String

        Dim i As Integer

        Select Case My.Settings.TranslatorVersion

            Case GoogleTranslatorVersion.OneTranslation
                Try
                    ' Posts a form to the public web page and extracts the translation from the
                    ' returned HTML. ContentLength counts characters, which equals bytes here
                    ' because URL encoding leaves only ASCII.
                    myRequest = System.Net.WebRequest.Create("http://translate.google.com/translate_t")
                    filterString = "text=" & HttpUtility.UrlEncode(MyString)
                    sEncoding = "&sl=" & LFrom & "&tl=" & LTo
                    filterString = filterString & sEncoding
                    myRequest.UseDefaultCredentials = True
                    myRequest.ContentLength = filterString.Length
                    myRequest.Method = "POST"
                    myRequest.ContentType = "application/x-www-form-urlencoded"
                    myRequest.UserAgent = "Mozilla/5.0 (Windows; U; Windows NT 5.1; en-US; rv:1.7.5) Gecko/20041202 Firefox/1.0"
                    PostData = myRequest.GetRequestStream
                    PostStream = New StreamWriter(PostData)
                    PostStream.Write(filterString)
                    PostStream.Flush()
                    myResponse = myRequest.GetResponse
                    Dim receiveStream As Stream = myResponse.GetResponseStream()
                    Reader = New StreamReader(receiveStream, System.Text.Encoding.UTF8)
                    BufData = Reader.ReadToEnd
                    ' Keeps only the part between the configured start and end tags, dropping the
                    ' start tag up to its ">". Then HTML entities are decoded before Googlereplace
                    ' looks for spans.
                    i = BufData.IndexOf(GAdvanced_InitialTag)
                    If i > 0 Then
                        BufData = BufData.Remove(0, i)
                        BufData = BufData.Remove(0, BufData.IndexOf(">") + 1)
                        BufData = Mid(BufData, 1, BufData.IndexOf(GAdvanced_FinalTag))
                    End If

                    myResultString = HttpUtility.HtmlDecode(BufData)
                    myResultString = Googlereplace(myResultString)

                    Reader.Close()
                    receiveStream.Close()
                    PostStream.Close()
                    PostData.Close()
                    myResponse.Close()

                Catch ex As Exception
                    ' Any network or parsing failure shows a message, returns "" and sets
                    ' myTranslationError; the streams are closed only on the success path above.
                    myBugMsgBox("Engine = Google translator: access error: " & ex.Message)
                    myResultString = ""
                    myTranslationError = True

                End Try

            Case GoogleTranslatorVersion.MultipleTranslation

                Try
                    Dim sURL As String = "https://www.googleapis.com/language/translate/v2"
                    filterString = "key=" & GGoogleClientKeyId
                    filterString = filterString & "&source=" & LFrom
                    filterString = filterString & "&target=" & LTo
                    ' MyString is appended verbatim, so the caller must pass it already in
                    ' form-encoded field syntax (one or more encoded fields).
                    filterString = filterString & "&" & MyString

                    myRequest = System.Net.WebRequest.Create(sURL)

                    myRequest.UseDefaultCredentials = True
                    myRequest.ContentLength = filterString.Length
                    myRequest.Method = "POST"
                    myRequest.ContentType = "application/x-www-form-urlencoded"
                    ' The method-override header lets the API read a POST body as a GET request,
                    ' so long text can travel in the body instead of the URL.
                    myRequest.Headers.Add("X-HTTP-Method-Override", "GET")

                    PostData = myRequest.GetRequestStream
                    PostStream = New StreamWriter(PostData)
                    PostStream.Write(filterString)
                    PostStream.Flush()

                    myResponse = myRequest.GetResponse
                    Dim receiveStream As Stream = myResponse.GetResponseStream()
                    Reader = New StreamReader(receiveStream, System.Text.Encoding.UTF8)

                    BufData = Reader.ReadToEnd

                    myResultString = Googlereplace(BufData)

                    Reader.Close()
                    receiveStream.Close()
                    myResponse.Close()

                Catch ex As Exception
                    myBugMsgBox("Engine = Google translator: access error: " & ex.Message & ", VERIFY your API key Or Quota")
                    myResultString = ""
                    myTranslationError = True

                End Try


            Case Else
                ' An unrecognized engine mode returns "" and sets the error flag without showing a
                ' message.
                myResultString = ""
                myTranslationError = True

        End Select

        Return (myResultString)

    End Function


    Public Function MicrosoftTranslation(ByVal MyString As String, ByVal LFrom As String, ByVal LTo As String) As String

        Dim myResultString As String

        ' Allows exactly one retry: the first translate failure clears the token and loops once
        ' more, and the second failure is reported.
        Dim count As Integer = 0

        While True
            ' A token is fetched only when none is cached, either after a process start or after a
            ' failed translate request cleared it.
            If IsNothing(token) Then
                Try
                    ' With no saved refresh token, an authorization-code grant is made using
                    ' GMicrosoftClientAppId as the code. The refresh token from that reply is
                    ' saved to settings, so later runs take the refresh branch.
                    If My.Settings.RefreshToken = "" Then

                        Dim params As String
                        Dim bytes As Byte()

                        Dim ClientID As String = "YOUR_CLIENT_ID"
                        Dim ClientSecret As String = "YOUR_CLIENT_SECRET"
                        Dim AdmAccessTokenUri As String = "https://datamarket.accesscontrol.windows.net/v2/OAuth2-13"

                        params = String.Format("client_id={0}&client_secret={1}&code={2}&grant_type=authorization_code&redirect_uri={3}&scope={4}", _
                                               HttpUtility.UrlEncode(ClientID), _
                                               HttpUtility.UrlEncode(ClientSecret), _
                                               HttpUtility.UrlEncode(GMicrosoftClientAppId), _
                                               HttpUtility.UrlEncode("http://www.translator.example/msconsent"), _
                                               HttpUtility.UrlEncode("http://api.microsofttranslator.com/"))

                        Dim tokenRequest As WebRequest = WebRequest.Create(AdmAccessTokenUri)
                        tokenRequest.ContentType = "application/x-www-form-urlencoded"
                        tokenRequest.Method = "POST"
                        ' ASCII encoding is enough because every parameter was URL-encoded above;
                        ' ContentLength then matches the bytes written.
                        bytes = Encoding.ASCII.GetBytes(params)
                        tokenRequest.ContentLength = bytes.Length
                        Using outputStream As Stream = tokenRequest.GetRequestStream()
                            outputStream.Write(bytes, 0, bytes.Length)

                        End Using
                        Dim tokenResponse As WebResponse = tokenRequest.GetResponse()
                        token = New AdmAccessToken()
                        Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(token.[GetType]())
                        ' Get deserialized object from JSON stream
                        token = TryCast(serializer.ReadObject(tokenResponse.GetResponseStream()), AdmAccessToken)
                        tokenResponse.Close()

                        'save refresh_token
                        My.Settings.RefreshToken = token.refresh_token
                        My.Settings.Save()
                    Else
                        Dim params As String
                        Dim bytes As Byte()

                        Dim ClientID As String = "YOUR_CLIENT_ID"
                        Dim ClientSecret As String = "YOUR_CLIENT_SECRET"
                        Dim AdmAccessTokenUri As String = "https://datamarket.accesscontrol.windows.net/v2/OAuth2-13"

                        ' Refresh grant: only a new access token is expected. The reply is read
                        ' into the type without refresh_token, and the saved refresh token stays
                        ' in settings unchanged.
                        params = String.Format("client_id={0}&client_secret={1}&grant_type=refresh_token&refresh_token={2}&scope={3}", _
                                               HttpUtility.UrlEncode(ClientID), _
                                               HttpUtility.UrlEncode(ClientSecret), _
                                               HttpUtility.UrlEncode(My.Settings.RefreshToken), _
                                               HttpUtility.UrlEncode("http://api.microsofttranslator.com/"))

                        Dim tokenRequest As WebRequest = WebRequest.Create(AdmAccessTokenUri)
                        tokenRequest.ContentType = "application/x-www-form-urlencoded"
                        tokenRequest.Method = "POST"
                        bytes = Encoding.ASCII.GetBytes(params)
                        tokenRequest.ContentLength = bytes.Length
                        Using outputStream As Stream = tokenRequest.GetRequestStream()
                            outputStream.Write(bytes, 0, bytes.Length)
                        End Using
                        Dim tokenResponse As WebResponse = tokenRequest.GetResponse()

                        Dim tokenwo As AdmAccessTokenWoRefreshToken
                        tokenwo = New AdmAccessTokenWoRefreshToken()
                        Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(tokenwo.[GetType]())
                        ' Get deserialized object from JSON stream
                        tokenwo = TryCast(serializer.ReadObject(tokenResponse.GetResponseStream()), AdmAccessTokenWoRefreshToken)
                        tokenResponse.Close()
                        If IsNothing(token) Then
                            token = New AdmAccessToken()
                        End If
                        ' Only access_token is copied; the other fields of an existing token keep
                        ' their earlier values.
                        token.access_token = tokenwo.access_token

                    End If

                Catch ex As Exception
                    ' Token failures are not retried: the loop ends with an empty result and the
                    ' error flag set.
                    myBugMsgBox("Engine = Microsoft translator: Token access error : " & ex.Message & ", Verify your Consent code")
                    myResultString = ""
                    myTranslationError = True
                    Exit While

                End Try

            End If

            'Translate from detected language LFrom to LTo
            Try

                Dim headerValue As String
                Dim translateUri As String

                headerValue = "Bearer " & token.access_token
                ' Text and language codes go in the query string of a GET request, with the bearer
                ' token in the Authorization header.
                translateUri = "http://api.microsofttranslator.com/v2/Http.svc/Translate?text=" & HttpUtility.UrlEncode(MyString) & "&from=" + LFrom + "&to=" + LTo

                Dim translationWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(translateUri), HttpWebRequest)
                translationWebRequest.Headers.Add("Authorization", headerValue)
                Dim response As WebResponse = Nothing
                response = translationWebRequest.GetResponse()
                Dim responseStream As Stream = response.GetResponseStream()
                Dim translatedStream As New StreamReader(responseStream, System.Text.Encoding.UTF8)
                Dim translationnext As String = translatedStream.ReadToEnd()
                translatedStream.Close()
                responseStream.Close()
                response.Close()
                ' The reply is an XML string element. Decoding turns escaped markup inside the
                ' translation into real elements, and bare ampersands would make LoadXml fail, so
                ' they are escaped again first.
                myResultString = HttpUtility.HtmlDecode(translationnext)
                myResultString = Replace(myResultString, "&", "&amp;")

                'Parse the translated result
                Dim myXmlDocument As New XmlDocument
                Dim IsFirst As Boolean
                Dim myXmlReader As XmlNodeReader

                IsFirst = True

                myXmlDocument.LoadXml(myResultString)

                myXmlReader = New XmlNodeReader(myXmlDocument)
                ' Collects every text node in document order: the first replaces the raw XML, and
                ' later ones are joined with READ_SEPARATOR. A reply with one text node yields
                ' just the translation.
                While myXmlReader.Read()

                    If myXmlReader.NodeType = XmlNodeType.Text Then
                        If IsFirst Then
                            IsFirst = False
                            myResultString = myXmlReader.Value

                        Else
                            myResultString = myResultString & READ_SEPARATOR & myXmlReader.Value

                        End If
                    End If
                End While

            Catch ex As Exception
                ' The first failure is assumed to come from the cached token, so it is dropped and
                ' the loop repeats, which runs the token step again. A second failure reaches the
                ' message below.
                If count = 0 Then
                    token = Nothing
                    count = 1
                    Continue While
                End If
                myBugMsgBox("Engine = Microsoft translator: access error : " & ex.Message)
                myResultString = ""
                myTranslationError = True

            End Try
            ' Leaves the loop after one pass unless Continue While ran above, so the loop runs at
            ' most twice.
            Exit While
        End While

        Return (myResultString)

    End Function

    ''' <summary>
    ''' Shape of the token endpoint's JSON reply. The serializer matches keys to these field names,
    ''' so renaming a field loses that value; expires_in and token_type are not read in this module.
    ''' </summary>
    <Serializable()> _
    Public Class AdmAccessToken

        Public access_token As String = ""
        Public token_type As String = ""
        Public expires_in As String = ""
        Public refresh_token As String = ""
        Public scope As String = ""
    End Class


    ''' <summary>
    ''' Reply shape for the refresh grant, which carries no refresh_token. Only access_token is
    ''' copied into the cached AdmAccessToken.
    ''' </summary>
    <Serializable()> _
    Public Class AdmAccessTokenWoRefreshToken

        Public access_token As String = ""
        Public token_type As String = ""
        Public expires_in As String = ""
        Public scope As String = ""

    End Class


    ''' <summary>
    ''' FROM DATAFROMLANGUAGE
    ''' </summary>
    Public Function GetBiletterFromLanguage(ByVal language As String) As String
        Dim reply As String = ""
        Dim datafromlanguage As String = ""
        Dim ifind As Integer

        ' An empty name returns "" without searching. A name not found in the list also returns
        ' "".
        If language <> "" Then
            Select Case My.Settings.Translator
                ' Google and LecTranslator share one language list; every other engine uses the
                ' Microsoft list.
                Case TranslatorChoice.GoogleTranslate, TranslatorChoice.LecTranslator
                    datafromlanguage = My.Settings.langages
                Case Else
                    datafromlanguage = My.Settings.MSlangages
            End Select

            ifind = InStr(datafromlanguage, language)
            If ifind > 0 Then
                ' The code is what stands between the entry's start (after the previous ";") and
                ' the "=" just before the match. For example, in "en=English" InStr returns 4 and
                ' the code is "en"; "zh-CHS=Chinese" gives "zh-CHS". A match in the first
                ' character makes Substring throw.
                reply = datafromlanguage.Substring(0, ifind - 2)
                reply = reply.Substring(reply.LastIndexOf(";") + 1)
            End If
        End If
        Return reply
    End Function

    ''' <summary>
    ''' GET Language
    ''' </summary>
    Public Function GetBiletterLanguage(ByVal direction As String) As String

        ' In console mode the command-line languages take precedence over the form's choices. Any
        ' direction other than "from" returns the target language.
        If myConsoleMode Then
            If direction = "from" Then
                Return myConsoleFrom
            Else
                Return myConsoleTo
            End If
        End If

        If direction = "from" Then
            Return GFrom
        Else
            Return GTo
        End If

    End Function

    ''' <summary>
    ''' GET TRANSLATION ALREADY DONE FROM THE DOCUMENT CACHE FILE
    ''' </summary>
    Public Sub GetCacheFileImprovements(ByVal FileToTranslate As String)

        Dim i As Integer = 0
        Dim myElement As String = Nothing
        Dim sLastCouple As String = Nothing
        Dim sFrom, sTo As String
        Dim myImprovementDir As String
        Dim myImprovementDirX As IO.DirectoryInfo

        Dim reader As System.Xml.XmlReader = Nothing
        Dim xmlreaderSetting As System.Xml.XmlReaderSettings

        sFrom = GetBiletterLanguage("from")
        sTo = GetBiletterLanguage("to")
        ' For example, "en" to "fr" gives "en_to_fr". The cache file for "C:\docs\a.docx" is then
        ' Cache/en_to_fr_a.docx.xml under GImprovementDir.
        sLastCouple = sFrom & "_to_" & sTo

        ' With the document cache off, the cache tables are left as they are and nothing is read.
        If My.Settings.DocMemoryCache Then

            ' The table ends at its first Nothing, so clearing up to that point empties every used
            ' slot.
            While Not GPersistantCacheiString(i) Is Nothing
                GPersistantCacheiString(i) = Nothing
                GPersistantCacherString(i) = Nothing
                i = i + 1
            End While

            GLastCouple = sLastCouple

            myElement = ""
            Try
                myImprovementDir = GImprovementDir & "Cache/"
                myImprovementDirX = My.Computer.FileSystem.GetDirectoryInfo(myImprovementDir)
                If Not myImprovementDirX.Exists Then
                    myImprovementDirX.Create()
                End If

                myImprovementDir = myImprovementDir & sLastCouple & "_" & GetFileNameFromPath(FileToTranslate) & ".xml"
                xmlreaderSetting = New System.Xml.XmlReaderSettings()
                ' With character checking off, text holding characters outside the XML character
                ' range can still load.
                xmlreaderSetting.CheckCharacters = False

                reader = XmlReader.Create(myImprovementDir, xmlreaderSetting)
                i = 0

                While reader.Read()
                    Select Case reader.NodeType

                        ' Entries come as <i> source then <r> result, and each result advances the
                        ' slot. An <r> with no text produces no Text node, so its slot does not
                        ' advance and the next <i> overwrites that source.
                        Case XmlNodeType.Element
                            myElement = reader.Name

                        Case XmlNodeType.Text
                            Select Case myElement

                                Case "i"
                                    GPersistantCacheiString(i) = reader.Value

                                Case "r"
                                    GPersistantCacherString(i) = reader.Value
                                    i = i + 1

                                Case Else
                            End Select
                    End Select

                End While

            Catch ex As Exception
            Finally
                If reader IsNot Nothing Then
                    reader.Close()
                End If
            End Try

        End If

    End Sub

    ''' <summary>
    ''' SetStats
    ''' </summary>
    Public Sub SetStats()

        Dim i As Integer = 0
        Dim engine, cache, number, tm As Double
        Dim statengine, statcache, statnumber, stattm As Double

        engine = 0
        cache = 0
        number = 0
        tm = 0

        ' Counts whichever table drives the layout, up to its first Nothing. Blank entries and all
        ' TM hits fall into the tm count.
        If My.Settings.PriorityLayout Then
            While Not myStrings(i) Is Nothing

                Select Case ToBeTranslatedStrings(i)
                    Case CACHE_TRANSLATION
                        cache = cache + 1
                    Case TM_NOT_FOUND
                        engine = engine + 1
                    Case TRANSLATE_AS_NUMBER
                        number = number + 1
                    Case Else
                        tm = tm + 1
                End Select

                i = i + 1
            End While


        Else
            While Not mySegments(i) Is Nothing

                Select Case ToBeTranslatedSegments(i)
                    Case CACHE_TRANSLATION
                        cache = cache + 1
                    Case TM_NOT_FOUND
                        engine = engine + 1
                    Case TRANSLATE_AS_NUMBER
                        number = number + 1
                    Case Else
                        tm = tm + 1
                End Select

                i = i + 1
            End While

        End If

        ' Example: 10 segments with 6 engine, 3 cache and 1 TM give 60, 30, 0 and 10 percent. With
        ' no entries at all, the global percentages keep their previous values.
        If i > 0 Then
            statengine = engine * 100 / i
            statcache = cache * 100 / i
            statnumber = number * 100 / i
            stattm = tm * 100 / i
            GStatengine = statengine
            GStatcache = statcache
            GStatnumber = statnumber
            GStattm = stattm
        End If

    End Sub

    ''' <summary>
    ''' Set translation into cache file
    ''' </summary>
    Public Sub SetCacheFileImprovements(ByVal FileToTranslate As String)

        Dim xmlDoc As New XmlDocument()
        Dim node As XmlNode
        Dim el As XmlElement
        Dim txt As XmlText
        Dim i As Integer
        Dim MyFile, sFrom, sTo, sLastCouple As String
        Dim myImprovementDir As IO.DirectoryInfo
        Dim myImprovementDirS As String

        i = 0

        sFrom = GetBiletterLanguage("from")
        sTo = GetBiletterLanguage("to")
        sLastCouple = sFrom & "_to_" & sTo


        ' Writes <c><i>source</i><r>result</r></c> pairs, the format GetCacheFileImprovements
        ' reads back. Each segment with a result comes first, then each of its sentences that has
        ' one.
        If My.Settings.DocMemoryCache Then
            Try
                xmlDoc.LoadXml("<improvements></improvements>")
                ' Stops at the first segment without text, and every segment before it must have a
                ' link. Sentences that belong to no segment are never cached.
                While Not mySegments(i) Is Nothing

                    If Not ResultSegments(i) Is Nothing Then
                        node = xmlDoc.CreateNode(XmlNodeType.Element, "c", Nothing)
                        xmlDoc.DocumentElement.AppendChild(node)
                        el = xmlDoc.CreateElement("i")
                        txt = xmlDoc.CreateTextNode(mySegments(i))

                        node.AppendChild(el)
                        node.LastChild.AppendChild(txt)
                        el = xmlDoc.CreateElement("r")
                        txt = xmlDoc.CreateTextNode(ResultSegments(i))

                        node.AppendChild(el)
                        node.LastChild.AppendChild(txt)
                    End If

                    For ii = mySegmentsLinks(i)(0) To mySegmentsLinks(i)(1)
                        If Not ResultStrings(ii) Is Nothing Then
                            node = xmlDoc.CreateNode(XmlNodeType.Element, "c", Nothing)
                            xmlDoc.DocumentElement.AppendChild(node)
                            el = xmlDoc.CreateElement("i")
                            txt = xmlDoc.CreateTextNode(myStrings(ii))

                            node.AppendChild(el)
                            node.LastChild.AppendChild(txt)
                            el = xmlDoc.CreateElement("r")
                            txt = xmlDoc.CreateTextNode(ResultStrings(ii))

                            node.AppendChild(el)
                            node.LastChild.AppendChild(txt)
                        End If
                    Next
                    i += 1

                End While

                GLastCouple = sLastCouple

                myImprovementDirS = GImprovementDir & "Cache/"
                myImprovementDir = My.Computer.FileSystem.GetDirectoryInfo(myImprovementDirS)
                If Not myImprovementDir.Exists Then
                    myImprovementDir.Create()
                End If

                MyFile = myImprovementDirS & sLastCouple & "_" & GetFileNameFromPath(FileToTranslate) & ".xml"
                ' Overwrites any earlier cache file for this language pair and document.
                xmlDoc.Save(MyFile)


            Catch ex As Exception
                myBugMsgBox("Save Document Cache File database error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
            Finally

            End Try
        Else
            'Delete the cache File !
            myImprovementDirS = GImprovementDir & "Cache/"
            ' With the cache off, the file for this pair and document is deleted, so turning the
            ' cache back on later starts from an empty cache.
            myImprovementDir = My.Computer.FileSystem.GetDirectoryInfo(myImprovementDirS)
            If Not myImprovementDir.Exists Then
                myImprovementDir.Create()
            End If

            MyFile = myImprovementDirS & sFrom & "_to_" & sTo & "_" & GetFileNameFromPath(FileToTranslate) & ".xml"
            If FileExists(MyFile) Then
                Try
                    System.IO.File.Delete(MyFile)
                Catch ex As Exception
                    myBugMsgBox("Delete Document Cache File database error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
                Finally

                End Try
            End If
        End If

        'Set stats
        Call SetStats()

    End Sub

    ''' <summary>
    ''' Store the last javeline for word recovering
    ''' </summary>
    Public Function GetSaveWorkFileFromFile(ByVal FileToTranslate As String)

        ' Creates the SaveWork folder if needed and returns the work file path. For "en" to "fr"
        ' and "C:\docs\a.docx" this is SaveWork/en_to_fr_SaveWork_a.docx.xml under
        ' GImprovementDir.
        Dim sFrom, sTo As String
        Dim myImprovementDir As String
        Dim myImprovementDirC As IO.DirectoryInfo

        sFrom = GetBiletterLanguage("from")
        sTo = GetBiletterLanguage("to")
        myImprovementDir = GImprovementDir & "SaveWork/"
        myImprovementDirC = My.Computer.FileSystem.GetDirectoryInfo(myImprovementDir)
        If Not myImprovementDirC.Exists Then
            myImprovementDirC.Create()
        End If
        GetSaveWorkFileFromFile = GImprovementDir & "SaveWork/" & sFrom & "_to_" & sTo & "_SaveWork_" & GetFileNameFromPath(FileToTranslate) & ".xml"
    End Function

    ''' <summary>
    ''' Get Local file
    ''' </summary>
    Public Function GetLocalFileFromFile(ByVal FileToTranslate As String)

        ' Creates the LocalTMs folder if needed and returns this document's local TM path, for
        ' example LocalTMs/en_to_fr_LocalTM_a.docx.xml.
        Dim sFrom, sTo As String
        Dim myImprovementDir As String
        Dim myImprovementDirC As IO.DirectoryInfo

        sFrom = GetBiletterLanguage("from")
        sTo = GetBiletterLanguage("to")
        myImprovementDir = GImprovementDir & "LocalTMs/"
        myImprovementDirC = My.Computer.FileSystem.GetDirectoryInfo(myImprovementDir)
        If Not myImprovementDirC.Exists Then
            myImprovementDirC.Create()
        End If
        GetLocalFileFromFile = GImprovementDir & "LocalTMs/" & sFrom & "_to_" & sTo & "_LocalTM_" & GetFileNameFromPath(FileToTranslate) & ".xml"

    End Function

    ''' <summary>
    ''' GET ALL FILES FROM Improvement directory
    ''' </summary>
    Public Sub GetPersistantImprovements(ByVal FileToTranslate As String)

        Dim i, indexTm As Integer
        Dim sLastCouple, sFrom, sTo As String

        sFrom = GetBiletterLanguage("from")
        sTo = GetBiletterLanguage("to")
        sLastCouple = sFrom & "_to_" & sTo
        ' The unread list is rebuilt on every load; SetPersistantImprovementsToFile uses it to
        ' refuse in-place rewrites of TMs that failed to load.
        GUnreadTMs.Clear()

        'Initialize all string current table
        'MyInit releated
        If True Then ' to protect myStrings
            i = 0
            ' Clears the TM table up to its first Nothing. Each slot's TM index is reset to -1 and
            ' its modified flag to False, so no stale edit is saved again.
            While Not GPersistantImproveiString(i) Is Nothing
                GPersistantImproveiString(i) = Nothing
                GPersistantImproverString(i) = Nothing
                GPersistantImproveroldString(i) = Nothing
                GPersistantImprovenameString(i) = Nothing
                GPersistantmodifyedTM(i) = False
                GPersistantindexTM(i) = -1
                i = i + 1
            End While

            GLastCouple = sLastCouple


            'ONLY FOR THE LAST TM
            GImprovementFile = GImprovementDir & sLastCouple & "_TMmgt.xml"
            If FileExists(GImprovementFile) Then
                Try
                    Dim xmlDoc As XmlDocument = New XmlDocument()
                    xmlDoc.Load(GImprovementFile)
                    Dim _nodes As XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("TM")
                    i = 0
                    indexTm = 1
                    For Each xn As XmlNode In _nodes
                        Dim _myTM As String = Trim(xn.InnerText)
                        ' Only TM nodes with at least one attribute and an existing file are
                        ' loaded. An error inside one TM file keeps the entries read so far, drops
                        ' the rest of that file, marks it unread so that no save rewrites it, and
                        ' moves on to the next.
                        If FileExists(_myTM) And xn.Attributes.Count > 0 Then
                            Try
                                Dim myxmlDoc As XmlDocument = New XmlDocument()
                                myxmlDoc.Load(_myTM)
                                Dim mynodes As XmlNodeList = myxmlDoc.DocumentElement.GetElementsByTagName("c")

                                For Each myxn As XmlNode In mynodes
                                    ' Each entry starts with an empty old translation.
                                    ' SetPersistantImprovementsToFile writes <rold> only when it
                                    ' is not empty, and CheckImprovementsByList fills it on the
                                    ' first edit.
                                    GPersistantImproveroldString(i) = ""
                                    For Each myElement In myxn.ChildNodes
                                        Select Case myElement.LocalName
                                            Case "i"
                                                GPersistantImproveiString(i) = Trim(myElement.InnerText)
                                            Case "r"
                                                GPersistantImproverString(i) = myElement.InnerText
                                            Case "rold"
                                                GPersistantImproveroldString(i) = myElement.InnerText
                                            Case "name"
                                                GPersistantImprovenameString(i) = Trim(myElement.InnerText)
                                            Case Else
                                        End Select
                                    Next
                                    GPersistantindexTM(i) = indexTm
                                    i = i + 1
                                Next
                            Catch ex As Exception
                                GUnreadTMs.Add(_myTM)
                            End Try
                        End If
                        indexTm = indexTm + 1
                    Next


                Catch ex As Exception
                End Try
            Else
                'OLD METHOD
                GImprovementFile = GImprovementDir & sLastCouple & "_JalvaRioImprove.xml"
                i = 0
                Try
                    Dim xmlDoc As XmlDocument = New XmlDocument()
                    xmlDoc.Load(GImprovementFile)
                    Dim _nodes As XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("c")

                    For Each xn As XmlNode In _nodes
                        GPersistantImproveroldString(i) = ""
                        For Each myElement In xn.ChildNodes
                            Select Case myElement.LocalName
                                Case "i"
                                    GPersistantImproveiString(i) = Trim(myElement.InnerText)
                                Case "r"
                                    GPersistantImproverString(i) = myElement.InnerText
                                Case "rold"
                                    GPersistantImproveroldString(i) = myElement.InnerText
                                Case "name"
                                    GPersistantImprovenameString(i) = Trim(myElement.InnerText)
                                Case Else
                            End Select
                        Next
                        GPersistantindexTM(i) = -1
                        i = i + 1
                    Next

                Catch ex As Exception
                    ' Only a file that exists but fails to load is marked unread; a missing file
                    ' is not, so a later save may create it.
                    If FileExists(GImprovementFile) Then GUnreadTMs.Add(GImprovementFile)
                End Try
            End If
        End If

        'The local TM keeps the list of previous translations done.
        Try
            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' The local TM is appended after the shared ones with index 0. Lookups take the first
            ' match, so a shared TM entry wins over a local entry with the same source.
            xmlDoc.Load(GetLocalFileFromFile(FileToTranslate))
            Dim _nodes As XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("c")

            For Each xn As XmlNode In _nodes
                GPersistantImproveroldString(i) = ""
                For Each myElement In xn.ChildNodes
                    Select Case myElement.LocalName
                        Case "i"
                            GPersistantImproveiString(i) = Trim(myElement.InnerText)
                        Case "r"
                            GPersistantImproverString(i) = myElement.InnerText
                        Case "rold"
                            GPersistantImproveroldString(i) = myElement.InnerText
                        Case "name"
                            GPersistantImprovenameString(i) = Trim(myElement.InnerText)
                        Case Else
                    End Select
                Next
                GPersistantindexTM(i) = 0
                i = i + 1
            Next

        Catch ex As Exception
            If FileExists(GetLocalFileFromFile(FileToTranslate)) Then GUnreadTMs.Add(GetLocalFileFromFile(FileToTranslate))
        End Try

    End Sub

    ''' <summary>
    ''' Modify improventment into one ImprovementFile
    ''' </summary>
    Public Sub SetPersistantImprovementsToFile(ByVal File As String, myAs As String, indexTM As Integer, indexTMnew As Integer)

        ' Rebuilds File entirely from the in-memory table. It keeps entries whose index is indexTM
        ' or indexTMnew, and, when myAs is set, every modified entry. Entries not in memory are
        ' dropped, so the table must be loaded first; a TM that could not be read then is left
        ' untouched. Callers pass -2 as an index they do not want matched.
        Dim xmlDoc As New XmlDocument()
        Dim node As XmlNode
        Dim el As XmlElement
        Dim txt As XmlText
        Dim i, j As Integer

        i = 0
        j = 0

        ' If another holder has the lock, only a message is shown and the file stays as it is.
        ' Otherwise the lock is taken before writing and released in Finally even when saving
        ' fails.
        Dim mylockfile As LockFile = New LockFile(File)
        If mylockfile.IsLocked Then
            myBugMsgBox(mylockfile.LockMsgLock())
        ElseIf myAs = "" And GUnreadTMs.Contains(File) Then
            myBugMsgBox("TM '" & File & "' could not be read: it is left unchanged")
        Else
            Try
                mylockfile.Lock()
                xmlDoc.LoadXml("<improvements></improvements>")
                While Not GPersistantImproveiString(i) Is Nothing
                    ' Example: indexTM 2 with indexTMnew -2 writes only the entries loaded from TM
                    ' 2, plus, in save-as mode, every modified entry whatever its TM.
                    If indexTM = GPersistantindexTM(i) Or indexTMnew = GPersistantindexTM(i) Or (Not myAs = "" And GPersistantmodifyedTM(i)) Then
                        j = j + 1
                        node = xmlDoc.CreateNode(XmlNodeType.Element, "c", Nothing)
                        xmlDoc.DocumentElement.AppendChild(node)
                        el = xmlDoc.CreateElement("i")
                        txt = xmlDoc.CreateTextNode(GPersistantImproveiString(i))

                        node.AppendChild(el)
                        node.LastChild.AppendChild(txt)
                        el = xmlDoc.CreateElement("r")
                        txt = xmlDoc.CreateTextNode(GPersistantImproverString(i))

                        node.AppendChild(el)
                        node.LastChild.AppendChild(txt)
                        ' <rold> is written only when an earlier translation exists; <name> is
                        ' always written, even when empty.
                        If Not GPersistantImproveroldString(i) = "" Then
                            el = xmlDoc.CreateElement("rold")
                            txt = xmlDoc.CreateTextNode(GPersistantImproveroldString(i))

                            node.AppendChild(el)
                            node.LastChild.AppendChild(txt)
                        End If
                        el = xmlDoc.CreateElement("name")
                        txt = xmlDoc.CreateTextNode(GPersistantImprovenameString(i))

                        node.AppendChild(el)
                        node.LastChild.AppendChild(txt)
                    End If
                    i = i + 1
                End While

                xmlDoc.Save(File)

            Catch ex As Exception
                myBugMsgBox("Save Improvement database error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
            Finally
                'Unlock file
                mylockfile.UnLock()
            End Try
        End If


    End Sub

    ''' <summary>
    ''' SET ALL FILES FROM Improvement directory
    ''' </summary>
    Public Sub SetPersistantImprovements(ByVal FileToTranslate As String, ByVal myAs As String)

        Dim myLanguageName As String
        Dim i, j As Integer
        Dim found As Boolean

        i = 0
        j = 0


        ' Save-as: the user picks a file, and only modified entries are written, because -2
        ' matches no TM index.
        If myAs <> "" Then
            Dim myImprovementFile As System.Windows.Forms.SaveFileDialog
            Dim smyImprovementFile As String
            myImprovementFile = New SaveFileDialog
            smyImprovementFile = ""

            GInteractiveMode = True
            myImprovementFile.InitialDirectory = GImprovementDir
            myImprovementFile.Filter = "TM files (*.xml)|*.xml"
            myImprovementFile.Title = "Save a TM"
            myImprovementFile.RestoreDirectory = True

            If myImprovementFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                smyImprovementFile = myImprovementFile.FileName
                'save only smyImprovementFile
                Call SetPersistantImprovementsToFile(smyImprovementFile, myAs, -2, -2)
            Else
                ' A cancelled dialog returns at once, without the completion message.
                Exit Sub
            End If


        Else
            'modify everything
            If (Len(GImprovementFile) >= 10) And (GImprovementFile.Substring(Len(GImprovementFile) - 10, 10) = "_TMmgt.xml") Then
                ' # GIMPROVEFILE = xyz_to_yyz_TMmgt.xml
                If FileExists(GImprovementFile) Then
                    Try
                        Dim xmlDoc As XmlDocument = New XmlDocument()
                        xmlDoc.Load(GImprovementFile)
                        Dim _prevTM As String = ""
                        Dim _nodes As XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("TM")
                        Dim _indexTM As Integer = 1
                        For Each xn As XmlNode In _nodes
                            Dim _myTM As String = Trim(xn.InnerText)
                            If xn.Attributes.Count > 0 Then
                                If _prevTM = "" Then
                                    _prevTM = _myTM
                                    SetPersistantImprovementsToFile(_myTM, "", _indexTM, -1)
                                Else
                                    SetPersistantImprovementsToFile(_myTM, "", _indexTM, -2)
                                End If
                            End If
                            _indexTM = _indexTM + 1
                        Next

                    Catch ex As Exception
                    Finally
                        'reverse the left and right combox with selection
                        i = 0
                        found = False
                        While i < myInitForm.ComboBoxSourceLanguage.Items.Count And Not found
                            myLanguageName = myInitForm.ComboBoxSourceLanguage.Items(i)

                            If myInitForm.ComboBoxFrom.Text = myLanguageName Then
                                myInitForm.ComboBoxSourceLanguage.SelectedIndex = i
                                found = True
                            End If
                            i += 1
                        End While

                        i = 0
                        found = False
                        While i < myInitForm.ComboBoxTargetLanguage.Items.Count And Not found
                            myLanguageName = myInitForm.ComboBoxTargetLanguage.Items(i)

                            If myInitForm.ComboBoxTo.Text = myLanguageName Then
                                myInitForm.ComboBoxTargetLanguage.SelectedIndex = i
                                found = True
                            End If
                            i += 1
                        End While

                        Call myInitForm.myComboBoxSourceTargetLanguage()
                    End Try
                End If
            Else
                ' A single legacy file is rewritten with only the index -1 entries.
                SetPersistantImprovementsToFile(GImprovementFile, "", -1, -1)
            End If

            ' The local TM is rewritten from the index 0 entries in both cases.
            SetPersistantImprovementsToFile(GetLocalFileFromFile(FileToTranslate), "", 0, -2)

        End If

        myInfoMsgBox("Save Improvement database completed")

    End Sub

    ''' <summary>
    ''' CHECK IMPROVEMENT
    ''' </summary>
    Public Sub CheckImprovementsByList(ByVal improvedlist() As String, ByVal targetlist() As String, ByVal sourcelist() As String, ByVal savetolist() As Integer)

        Dim Done As Boolean
        Dim i, j As Integer

        i = 0
        Done = False

        ' Walks the source list up to its first Nothing. Only entries whose edited text exists and
        ' differs from the automatic result become TM entries.
        While sourcelist(i) IsNot Nothing

            If improvedlist(i) <> targetlist(i) And improvedlist(i) IsNot Nothing Then

                ' Append mode always adds a new entry after the table's last used slot, even if
                ' the same source is already stored; "(new)" marks it as having no earlier
                ' translation.
                If My.Settings.AppendImprovements Then
                    j = 0
                    Done = False
                    While Not GPersistantImproveiString(j) Is Nothing
                        j += 1
                    End While
                    GPersistantImproveiString(j) = Trim(sourcelist(i))
                    GPersistantImproverString(j) = improvedlist(i)
                    GPersistantImproveroldString(j) = "(new)"
                    GPersistantImprovenameString(j) = myInitForm.GetUserName()
                    GPersistantindexTM(j) = savetolist(i)
                    GPersistantmodifyedTM(j) = True
                Else
                    j = 0
                    Done = False
                    While Not GPersistantImproveiString(j) Is Nothing
                        ' Replace mode updates the entry with the same trimmed source in the same
                        ' target TM. The first translation is kept in rold only once: r "A" edited
                        ' to "B" gives rold "A", and a later edit to "C" leaves rold "A".
                        If Trim(GPersistantImproveiString(j)) = Trim(sourcelist(i)) Then
                            If GPersistantindexTM(j) = savetolist(i) Then
                                If GPersistantImproveroldString(j) = "" Then
                                    GPersistantImproveroldString(j) = GPersistantImproverString(j)
                                End If
                                GPersistantImproverString(j) = improvedlist(i)
                                GPersistantImprovenameString(j) = myInitForm.GetUserName()
                                GPersistantmodifyedTM(j) = True
                                Done = True
                                Exit While
                            End If
                        End If
                        j += 1
                    End While
                    ' No match in the target TM: the loop has stopped at the first free slot, so
                    ' the new entry goes there.
                    If Not Done Then
                        GPersistantImproveiString(j) = Trim(sourcelist(i))
                        GPersistantImproverString(j) = improvedlist(i)
                        GPersistantImproveroldString(j) = "(new)"
                        GPersistantImprovenameString(j) = myInitForm.GetUserName()
                        GPersistantindexTM(j) = savetolist(i)
                        GPersistantmodifyedTM(j) = True
                    End If
                End If
            End If

            i += 1
        End While
    End Sub
    ''' <summary>
    ''' SAVE IMPROVEMENT
    ''' </summary>
    Public Sub SaveImprovements(ByVal FileToTranslate As String, myAs As String)

        'Get current file
        Call GetPersistantImprovements(FileToTranslate)

        'search translated improved strings into original one
        'and check if changed  and append and last element
        Call CheckImprovementsByList(fString, ResultStrings, myStrings, fStringSaveTo)
        ' Runs after GetPersistantImprovements has reloaded and cleared the table, so edits land
        ' on the current file contents and their modified flags are the only ones set. Sentences
        ' are merged first, then segments.
        Call CheckImprovementsByList(fSegment, ResultSegments, mySegments, fSegmentSaveTo)

        'set improvment file from "GLOBALS" variables
        Call SetPersistantImprovements(FileToTranslate, myAs)
        ' TM files are written first, then the document cache and the statistics.
        Call SetCacheFileImprovements(FileToTranslate)


    End Sub


    ''' <summary>
    ''' myStrings table initialisation ---- PRIORITY LAYOUT = SENTENCES FIRST
    ''' </summary>
    Public Sub InitAllTranslationStrings()

        Dim i As Integer

        'Initialize all string current table
        'MyInit releated
        For i = 0 To UBound(myStrings) - 1
            myStrings(i) = Nothing
            mySegments(i) = Nothing
            mySegmentsLinks(i) = Nothing
            AllStrings(i) = Nothing
            tString(i) = Nothing
            fString(i) = Nothing
            fSegment(i) = Nothing
            ResultStrings(i) = Nothing
            ResultSegments(i) = Nothing

            ' Only the table that drives the current layout starts as needing the engine; the
            ' other starts blank, so its entries are never sent.
            If My.Settings.PriorityLayout Then
                ToBeTranslatedStrings(i) = TM_NOT_FOUND
                ToBeTranslatedSegments(i) = BLANK_TRANSLATION
            Else
                ToBeTranslatedSegments(i) = TM_NOT_FOUND
                ToBeTranslatedStrings(i) = BLANK_TRANSLATION
            End If

            'default save to is
            fStringSaveTo(i) = My.Settings.DefaultTM
            fSegmentSaveTo(i) = My.Settings.DefaultTM

            'Save current priority layout value
            WasPriorityLayout = My.Settings.PriorityLayout
        Next i

        'Init edit cell string
        For i = 0 To UBound(editString) - 1
            ' -1 marks an edit slot as unused.
            editString(i) = -1
            editIsSegment(i) = False
        Next i

    End Sub

    ''' <summary>
    ''' INSERT IMPROVEMENT INTO TO BE TRANSLATE AND INTO RESULT AFTER TRANSLATION
    ''' </summary>
    Public Sub InsertImprovementAfterTranslation(ByVal indexSegments As Integer, ByVal indexSentences As Integer)

        Dim Isegment, Isentence As Integer

        If My.Settings.PriorityLayout Then
            ' tString holds engine results only for entries still marked for the engine, packed in
            ' order. Example: codes ENGINE, CACHE, ENGINE, NUMBER with tString "x", "y" give
            ' ResultStrings(0) "x" and ResultStrings(2) "y"; the other results keep their cache or
            ' number values.
            Isegment = indexSentences
            Isentence = indexSentences
            'TO BE TRANSLATED
            While Not myStrings(Isegment) Is Nothing
                'Test with last COUPLE
                If ToBeTranslatedStrings(Isegment) = TM_NOT_FOUND Then
                    ResultStrings(Isegment) = tString(Isentence)
                    Isentence += 1
                End If
                Isegment += 1
            End While

            ' Runs only after the unpacking is done, which has read every packed value. tString
            ' then lines up with the table's positions, as mySetXmlStrings expects.
            Isegment = indexSentences
            While Not myStrings(Isegment) Is Nothing
                tString(Isegment) = ResultStrings(Isegment)
                Isegment += 1
            End While

        Else
            Isegment = indexSegments
            Isentence = indexSegments

            ' Same unpacking for the segment table, with tString indexed from the first segment.
            While Not mySegments(Isegment) Is Nothing
                If ToBeTranslatedSegments(Isegment) = TM_NOT_FOUND Then
                    ResultSegments(Isegment) = tString(Isentence)
                    Isentence += 1
                End If
                Isegment += 1
            End While

            Isegment = indexSegments
            While Not mySegments(Isegment) Is Nothing
                tString(Isegment) = ResultSegments(Isegment)
                Isegment += 1
            End While
        End If

    End Sub

    ''' <summary>
    ''' INSERT IMPROVEMENT INTO TO BE TRANSLATE  BEFORE TRANSLATION
    ''' Return last one
    ''' </summary>
    Public Function InsertImprovementAndCacheBeforeTranslation(ByVal indexSegments As Integer, ByVal indexSentences As Integer)

        Dim i, j As Integer
        Dim foundTM As Boolean = False

        ' With the cache on, each sentence is looked up in the TM table first (when CheckMemory is
        ' set), and only on a TM miss in the document cache. TM hits store CACHE_FROM_IMPROVEMENT
        ' plus the TM index and make that TM the save target.
        If My.Settings.DocMemoryCache Then
            i = indexSentences
            While Not myStrings(i) Is Nothing

                foundTM = False

                If My.Settings.CheckMemory Then
                    j = 0
                    While Not GPersistantImproveiString(j) Is Nothing
                        ' Sources are compared trimmed, and the first matching entry wins, so
                        ' table order (shared TMs before the local TM) decides between duplicates.
                        If Trim(GPersistantImproveiString(j)) = Trim(myStrings(i)) Then
                            ToBeTranslatedStrings(i) = CACHE_FROM_IMPROVEMENT + GPersistantindexTM(j)
                            fStringSaveTo(i) = GPersistantindexTM(j)
                            ResultStrings(i) = GPersistantImproverString(j)
                            foundTM = True
                            Exit While
                        End If
                        j += 1
                    End While
                End If

                j = 0
                While Not GPersistantCacheiString(j) Is Nothing And Not foundTM
                    If Trim(GPersistantCacheiString(j)) = Trim(myStrings(i)) Then
                        ToBeTranslatedStrings(i) = CACHE_TRANSLATION
                        ResultStrings(i) = GPersistantCacherString(j)
                        Exit While
                    End If
                    j += 1
                End While
                i += 1
            End While

            i = indexSegments
            While Not mySegments(i) Is Nothing
                foundTM = False

                If My.Settings.CheckMemory Then
                    j = 0
                    While Not GPersistantImproveiString(j) Is Nothing
                        If Trim(GPersistantImproveiString(j)) = Trim(mySegments(i)) Then
                            ToBeTranslatedSegments(i) = CACHE_FROM_IMPROVEMENT + GPersistantindexTM(j)
                            fSegmentSaveTo(i) = GPersistantindexTM(j)
                            ResultSegments(i) = GPersistantImproverString(j)
                            foundTM = True
                            Exit While
                        End If
                        j += 1
                    End While
                End If

                j = 0
                While Not GPersistantCacheiString(j) Is Nothing And Not foundTM
                    If Trim(GPersistantCacheiString(j)) = Trim(mySegments(i)) Then
                        ToBeTranslatedSegments(i) = CACHE_TRANSLATION
                        ResultSegments(i) = GPersistantCacherString(j)
                        Exit While
                    End If
                    j += 1
                End While
                i += 1
            End While
        Else
            ' With the cache off, only the TM lookup runs, and only when CheckMemory is set.
            If My.Settings.CheckMemory Then
                i = indexSentences
                While Not myStrings(i) Is Nothing
                    j = 0
                    While Not GPersistantImproveiString(j) Is Nothing
                        If Trim(GPersistantImproveiString(j)) = Trim(myStrings(i)) Then
                            ToBeTranslatedStrings(i) = CACHE_FROM_IMPROVEMENT + GPersistantindexTM(j)
                            fStringSaveTo(i) = GPersistantindexTM(j)
                            ResultStrings(i) = GPersistantImproverString(j)
                            Exit While
                        End If
                        j += 1
                    End While
                    i += 1
                End While

                i = indexSegments
                While Not mySegments(i) Is Nothing
                    j = 0
                    While Not GPersistantImproveiString(j) Is Nothing
                        If Trim(GPersistantImproveiString(j)) = Trim(mySegments(i)) Then
                            ToBeTranslatedSegments(i) = CACHE_FROM_IMPROVEMENT + GPersistantindexTM(j)
                            fSegmentSaveTo(i) = GPersistantindexTM(j)
                            ResultSegments(i) = GPersistantImproverString(j)
                            Exit While
                        End If
                        j += 1
                    End While
                    i += 1
                End While
            End If
        End If

        ' Number detection runs last, so it overrides any TM or cache result; the trimmed source
        ' becomes the result.
        If My.Settings.TranslateNumbers Then
            i = indexSentences
            While Not myStrings(i) Is Nothing
                If myIsNumeric(Trim(myStrings(i))) Then
                    ToBeTranslatedStrings(i) = TRANSLATE_AS_NUMBER
                    ResultStrings(i) = Trim(myStrings(i))
                End If
                i += 1
            End While
            i = indexSegments
            While Not mySegments(i) Is Nothing
                If myIsNumeric(Trim(mySegments(i))) Then
                    ToBeTranslatedSegments(i) = TRANSLATE_AS_NUMBER
                    ResultSegments(i) = Trim(mySegments(i))
                End If
                i += 1
            End While
        End If

        'alltables
        If My.Settings.PriorityLayout Then
            i = indexSentences
            j = 0
            While Not myStrings(i) Is Nothing
                If ToBeTranslatedStrings(i) = TM_NOT_FOUND Then
                    AllStrings(j) = myStrings(i)
                    j += 1
                End If
                i += 1
            End While
            AllStrings(j) = Nothing
        Else
            i = indexSegments
            j = 0
            While Not mySegments(i) Is Nothing
                If ToBeTranslatedSegments(i) = TM_NOT_FOUND Then
                    AllStrings(j) = mySegments(i)
                    j += 1
                End If
                i += 1
            End While
            AllStrings(j) = Nothing
        End If

        Return (j)

    End Function


    ''' <summary>
    ''' Resume Improvement Work
    ''' </summary>
    Public Function ResumeImprovementWork(ByVal File As String) As Boolean

        Dim iSegment, iFrAuto, iFr, iFrSaveTo, iFrFrom, iFrImp As Integer
        Dim indextab(1) As Integer
        Dim mynodes As XmlNodeList

        ' Stays True unless loading throws, in which case a message is shown and False is
        ' returned.
        ResumeImprovementWork = True

        'initialize strings
        Call InitAllTranslationStrings()

        Try
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.Load(File)

            mynodes = xmlDoc.DocumentElement.GetElementsByTagName("prioritylayout")
            ' Read from the first <prioritylayout> element. SaveImprovementWork writes a Boolean
            ' there as text, which converts back on assignment.
            WasPriorityLayout = mynodes(0).ChildNodes(0).InnerText

            ' Each <segment> fills one segment slot. The sentence-level elements use their own
            ' counters across the whole file, so the nth <fr> overall becomes sentence n; this
            ' relies on SaveImprovementWork writing one of each per linked sentence, in order.
            mynodes = xmlDoc.DocumentElement.GetElementsByTagName("segment")

            iSegment = 0
            iFr = 0
            iFrFrom = 0

            iFrAuto = 0
            iFrSaveTo = 0
            iFrImp = 0

            For Each myxn As XmlNode In mynodes
                For Each myElement In myxn.ChildNodes
                    Select Case myElement.LocalName
                        Case "i"
                            ' Sources and results are trimmed on load, so leading and trailing
                            ' spaces of the saved text are not restored.
                            mySegments(iSegment) = Trim(myElement.InnerText)
                        Case "d"
                            indextab(0) = myElement.InnerText
                        Case "f"
                            indextab(1) = myElement.InnerText
                            ' The link is set when <f> is read, using the <d> value read just
                            ' before; SaveImprovementWork writes <d> ahead of <f>.
                            mySegmentsLinks(iSegment) = {indextab(0), indextab(1)}
                        Case "fr"
                            myStrings(iFr) = Trim(myElement.InnerText)
                            iFr += 1
                        Case "segauto"
                            ResultSegments(iSegment) = Trim(myElement.InnerText)
                        Case "frauto"
                            ResultStrings(iFrAuto) = Trim(myElement.InnerText)
                            iFrAuto += 1
                        Case "segimp"
                            fSegment(iSegment) = Trim(myElement.InnerText)
                        Case "frimp"
                            fString(iFrImp) = Trim(myElement.InnerText)
                            iFrImp += 1
                        Case "segsaveto"
                            ' The stored text converts implicitly to the integer table value; a
                            ' non-numeric value throws and fails the resume.
                            fSegmentSaveTo(iSegment) = myElement.InnerText
                        Case "frsaveto"
                            fStringSaveTo(iFrSaveTo) = myElement.InnerText
                            iFrSaveTo += 1
                        Case "segfrom"
                            ToBeTranslatedSegments(iSegment) = myElement.InnerText
                        Case "frfrom"
                            ToBeTranslatedStrings(iFrFrom) = myElement.InnerText
                            iFrFrom += 1
                        Case Else
                    End Select
                Next
                iSegment += 1
            Next

        Catch ex As Exception
            myBugMsgBox("Resume Work error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
            ResumeImprovementWork = False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' SAVE WORK
    ''' </summary>
    Public Function SaveImprovementWork(ByVal File As String) As Boolean

        Dim xmlDoc As New XmlDocument()
        Dim node As XmlNode
        Dim el As XmlElement
        Dim txt As XmlText
        Dim si, sf As Integer

        si = 0
        sf = 0

        SaveImprovementWork = True

        Try

            xmlDoc.LoadXml("<improvements></improvements>")

            ' The current layout flag is written first, so a resume can tell which table drove the
            ' saved work.
            el = xmlDoc.CreateElement("prioritylayout")
            txt = xmlDoc.CreateTextNode(My.Settings.PriorityLayout)
            xmlDoc.DocumentElement.AppendChild(el)
            xmlDoc.DocumentElement.LastChild.AppendChild(txt)

            ' Walks segments up to the first Nothing. A segment without a link throws here, which
            ' reports an error and returns False.
            While Not mySegments(si) Is Nothing

                node = xmlDoc.CreateNode(XmlNodeType.Element, "segment", Nothing)
                xmlDoc.DocumentElement.AppendChild(node)

                'children
                el = xmlDoc.CreateElement("i")
                txt = xmlDoc.CreateTextNode(mySegments(si))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                el = xmlDoc.CreateElement("d")
                txt = xmlDoc.CreateTextNode(mySegmentsLinks(si)(0))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                el = xmlDoc.CreateElement("f")
                txt = xmlDoc.CreateTextNode(mySegmentsLinks(si)(1))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                'Foreign strings
                For sf = mySegmentsLinks(si)(0) To mySegmentsLinks(si)(1)
                    el = xmlDoc.CreateElement("fr")
                    txt = xmlDoc.CreateTextNode(myStrings(sf))
                    node.AppendChild(el)
                    node.LastChild.AppendChild(txt)
                Next

                'automaticaly translated strings
                el = xmlDoc.CreateElement("segauto")
                txt = xmlDoc.CreateTextNode(ResultSegments(si))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                For sf = mySegmentsLinks(si)(0) To mySegmentsLinks(si)(1)
                    el = xmlDoc.CreateElement("frauto")
                    txt = xmlDoc.CreateTextNode(ResultStrings(sf))
                    node.AppendChild(el)
                    node.LastChild.AppendChild(txt)
                Next

                'improved strings
                el = xmlDoc.CreateElement("segimp")
                txt = xmlDoc.CreateTextNode(fSegment(si))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                For sf = mySegmentsLinks(si)(0) To mySegmentsLinks(si)(1)
                    el = xmlDoc.CreateElement("frimp")
                    txt = xmlDoc.CreateTextNode(fString(sf))
                    node.AppendChild(el)
                    node.LastChild.AppendChild(txt)
                Next

                'TM to save to
                el = xmlDoc.CreateElement("segsaveto")
                txt = xmlDoc.CreateTextNode(fSegmentSaveTo(si))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                For sf = mySegmentsLinks(si)(0) To mySegmentsLinks(si)(1)
                    el = xmlDoc.CreateElement("frsaveto")
                    txt = xmlDoc.CreateTextNode(fStringSaveTo(sf))
                    node.AppendChild(el)
                    node.LastChild.AppendChild(txt)
                Next

                'translation origin
                el = xmlDoc.CreateElement("segfrom")
                txt = xmlDoc.CreateTextNode(ToBeTranslatedSegments(si))
                node.AppendChild(el)
                node.LastChild.AppendChild(txt)

                For sf = mySegmentsLinks(si)(0) To mySegmentsLinks(si)(1)
                    el = xmlDoc.CreateElement("frfrom")
                    txt = xmlDoc.CreateTextNode(ToBeTranslatedStrings(sf))
                    node.AppendChild(el)
                    node.LastChild.AppendChild(txt)
                Next

                si += 1
            End While
            ' Overwrites the work file. ResumeImprovementWork reads it back in the same element
            ' order.
            xmlDoc.Save(File)

        Catch ex As Exception
            myBugMsgBox("Save Work database error" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
            SaveImprovementWork = False
        Finally

        End Try

    End Function

End Module
