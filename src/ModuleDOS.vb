Module ModuleDOS
    Public GLicense As String            ' License of the current user
    Friend myAboutBox1 As AboutBox1
    Friend myLicense As License
    Friend myKeyForm As KeyForm
    Friend myInitForm As New InitForm
    Public DEMO_VERSION As Integer = 0

    ''' <summary>
    ''' These limits size the global arrays below. A VB array declared with (N) holds N + 1 items,
    ''' so each segment array has indexes 0 to 500000.
    ''' </summary>
    Public Const NB_SEGMENT_MAX As Integer = 500000  'No more than 500.000 segments can be translated
    Public Const SIZE_TM_MAX As Integer = 500000  'No more than 500.000 segments in Translation Memory
    Public GImprovement As Boolean                ' Improvement Mode TM is Loaded
    Public GSearch, GInitialSearch As Integer     ' Searching index mode
    Public GOfficeVersion As Integer
    Public GNbBlancs As String           ' Number of white spaces for Tags
    Public GTempDir As String            ' Directory for temp files
    Public GLastFileName As String       ' Last Filename translated
    Public GLastPriorityLayout As Boolean       ' Last priority layout used
    Public GLastCouple As String         ' Last language couple used
    Public GImprovementFile As String    ' Path of Improvement File
    Public GImprovementDir As String     ' Directory of Improvement File
    Public GImprovementSort As String    ' = "cache", "begin", "end"
    Public GcurRow As Integer            ' Current Row of DataGridView
    Public GLicenseKoCause As String     ' Message when license = KO
    Public GCancel As Boolean = False             ' USER CANCELS
    Public GAdvanced_InitialTag As String   ' InitialTag="<|-"
    Public GAdvanced_FinalTag As String     ' FinalTag = "-|>"
    Public GGoogleClientKeyId As String     ' Google Private Key
    Public GMicrosoftClientAppId As String  ' Microsoft Private Key

    ''' <summary>
    ''' All these arrays are allocated when the module is first used. With 500001 references each,
    ''' one string array costs about 4 MB of references on 64-bit before any string is stored.
    ''' </summary>
    Public myStrings(NB_SEGMENT_MAX) As String        ' Array containing Cache
    Public mySegments(NB_SEGMENT_MAX) As String         ' all Strings to be translated
    Public mySegmentsLinks(NB_SEGMENT_MAX)() As Integer ' links Strings to be translated
    Public AllStrings(NB_SEGMENT_MAX) As String            ' all Strings to be translated
    Public ToBeTranslatedStrings(NB_SEGMENT_MAX) As Integer       ' Index of next string to be translated
    Public ToBeTranslatedSegments(NB_SEGMENT_MAX) As Integer       ' Index of next string to be translated

    Public GPersistantImproveiString(SIZE_TM_MAX) As String    ' backup (i) For batch add
    Public GPersistantImproverString(SIZE_TM_MAX) As String    ' backup (r) For batch add
    Public GPersistantImproveroldString(SIZE_TM_MAX) As String    ' backup (existing Cache) For batch add
    Public GPersistantImprovenameString(SIZE_TM_MAX) As String    ' backup (name) For batch add

    Public GPersistantindexTM(SIZE_TM_MAX) As Integer      ' for dynamic tooltip bubble acces from translation (index! in TM)
    Public GPersistantmodifyedTM(SIZE_TM_MAX) As Boolean   ' for Cache solving modification (Google, Bing...)
    Public GUnreadTMs As New List(Of String)                 ' TM files that exist but could not be read: not rewritten

    Public GPersistantCacheiString(SIZE_TM_MAX) As String   ' i lang
    Public GPersistantCacherString(SIZE_TM_MAX) As String   ' r lang

    Public tString(NB_SEGMENT_MAX) As String    ' all Strings to be translated
    Public ResultStrings(NB_SEGMENT_MAX) As String    ' the translation of all strings
    Public ResultSegments(NB_SEGMENT_MAX) As String    ' the translation of all strings
    Public ReBuildResultStrings(NB_SEGMENT_MAX) As String    ' the translation of all strings

    Public fString(NB_SEGMENT_MAX) As String      ' private saving of String field (option search and replace)
    Public fSegment(NB_SEGMENT_MAX) As String    ' private saving of String field (option search and replace)
    Public fStringSaveTo(NB_SEGMENT_MAX) As Integer
    Public fSegmentSaveTo(NB_SEGMENT_MAX) As Integer

    ' ToolBox Zoom Search Replace Improvement
    Public editString(2 * NB_SEGMENT_MAX) As Integer         ' index of String to be edited (rows!) index = segment id (A&D !) -> rowIndex
    Public editIsSegment(2 * NB_SEGMENT_MAX) As Boolean         ' index of current segment (row in the datagridview)

    ' Translation Direrectory OK
    Public GTranslateDirNbOK As Integer

    ' Variables do not change before end
    Public GNbFileToTranslate As Integer
    ''' <summary>
    ''' Replaced by JalvaRioInitialisation at the start of each run.
    ''' </summary>
    Public GDirStatus As New Collection
    Public GPpt2003result As ArrayList              ' store pptname=html for final concatenation
    Public GStatus, GTo, GFrom As String       ' for TranslateDir form statistics

    ' For worker thread translation Engine Statistics
    Public GStatengine As Double   ' Bing, Google, ...
    Public GStatcache As Double
    Public GStatnumber As Double   'number of strings (segments, lines...)
    Public GStattm As Double

    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    'REMOVE THE 6th ROW OF EDITFORM NOT TO LET THE USER CHANGE TAGS
    Public SEGMENTS_TAGS As String
    Public FRAGMENTS_TAGS As String
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%

    Public GTypeTranslation As String ' type of translation to LATIN 1

    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    Public GManagedFiles As String ' SUPPORTED FILE FORMATS
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
    ' License Management
    Public Gmessage, _
        Galertmessage, _
        Goptions, _
        Gendmaintenancedate As String
    Public Const NB_MAX_TRAD_DEMO As Integer = 20     ' 20 free translations of 1 line only!
    Public Const LICENCE_SERVER As Integer = 1
    Public Const BOUCHON_VERSION As Integer = 0
    Public Const MAX_RECENT As Integer = 6
    Public Const GOOGLE_TRANSLATOR As String = "Engine = Google translator"
    Public Const MICROSOFT_TRANSLATOR As String = "Engine = Microsoft translator"
    Public WasPriorityLayout As Boolean ' for temporary saving for translation

    ' Used with BV only
    Public allFilesToTranslate() As String ' array contain files to translate without path
    ''' <summary>
    ''' Index for index, this matches allFilesToTranslate.
    ''' </summary>
    Public allFilesToTranslateFlags() As Boolean ' array flagging allFilesToTranslate OK
    Public wrkDeploy As New System.ComponentModel.BackgroundWorker
    Public workinprogress As Boolean = False

    ' Console mode and arguments
    Public myConsoleMode As Boolean = False
    Public myConsoleDocument As String
    Public myConsoleFrom As String
    Public myConsoleTo As String
    Public myConsoleMemory As String
    Public myConsolePriorityLayout As String
    Public myConsoleLogFilename As String
    Public GInteractiveMode As Boolean = True

    ''' <summary>
    ''' Ends with End, which stops the whole process at once. Every call to Usage therefore never
    ''' returns, and nothing after it in the caller runs.
    ''' </summary>
    Public Sub Usage()
        Console.WriteLine("")
        Console.WriteLine("")
        Console.WriteLine("Usage: For command line mode")
        Console.WriteLine("-----")
        Console.WriteLine("")
        Console.Write(My.Application.Info.AssemblyName)
        Console.WriteLine(" [-help]")
        Console.WriteLine("")
        Console.WriteLine("     -document <path to filename or directory to be translated>")
        Console.WriteLine("     -from <biletter source language>")
        Console.WriteLine("     -to <billeter target language (different from source language)>")
        Console.WriteLine("     -memory <memory path>")
        Console.WriteLine("     [-prioritylayout false] (Default = true)")
        Console.WriteLine("     -logfilename <path to log filename>")
        Console.WriteLine("")
        Console.WriteLine("Examples:")
        Console.WriteLine("-------")
        Console.WriteLine("")
        Console.WriteLine("     JalvaRio.exe -document C:\tmp\test.docx -from en -to fr -memory C:\tmp -logfilename C:\tmp\JalvarioLog.txt")
        Console.WriteLine("")
        Console.WriteLine("     JalvaRio.exe -document C:\tmp -from en -to fr -memory C:\tmp -logfilename C:\tmp\JalvarioLog.txt")
        Console.WriteLine("")
        Console.WriteLine("Note: the Engine and its parameters are taken from Jalvario interactive interface")
        Console.WriteLine("")
        Console.WriteLine("Usage: For interactive mode")
        Console.WriteLine("-----")
        Console.WriteLine("")
        Console.Write(My.Application.Info.AssemblyName)
        Console.WriteLine("")
        End
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object; Main compares the result with True. It
    ''' resets the directory status and counters before each run. It returns True only when the
    ''' licence and maintenance checks pass, or when DEMO_VERSION is non-zero.
    ''' </summary>
    Public Function JalvaRioInitialisation()

        Dim i As Integer

        ' RAZ ALL STATUS TO NOT TRANSLATED
        GTranslateDirNbOK = 0
        GNbFileToTranslate = 0
        ' A new Collection so statuses from an earlier run are not counted again.
        GDirStatus = New Collection

        ' RAZ license message
        GLicenseKoCause = ""

        ' Directory for temp files
        GTempDir = My.Settings.tempdir

        If myConsoleMode Then
            GImprovementDir = myConsoleMemory
            ' In console mode Main has already rejected an empty -memory, so myConsoleMemory is
            ' never empty here. A trailing backslash is added when missing so file names can be
            ' appended directly. Example: "C:\tmp" becomes "C:\tmp\".
            If Mid$(myConsoleMemory, Len(myConsoleMemory), 1) <> "\" Then
                GImprovementDir = GImprovementDir & "\"
            End If
        Else
            GImprovementDir = My.Settings.improvementdir
        End If

        GAdvanced_InitialTag = My.Settings.Advanced_InitialTag
        GAdvanced_FinalTag = My.Settings.Advanced_FinalTag
        GGoogleClientKeyId = My.Settings.GoogleClientKeyId
        GMicrosoftClientAppId = My.Settings.MicrosoftClientAppId

        ' Put out "Translating..." and Cancel button
        GCancel = False

        ' Get the Office version for conversion filter
        GOfficeVersion = GetOfficeVersion()

        ' 11, 12 and 14 are the versions the warning calls supported. A value of 0 or less gives
        ' no warning.
        Select Case GOfficeVersion
            Case OfficeVersion.Office_2003
            Case OfficeVersion.Office_2007
            Case 14
            Case Else
                If GOfficeVersion > 0 Then
                    myWarningMsgBox("Your office version is not supported (2003, 2007, 2010 only supported)")
                End If 'GOfficeVersion
        End Select 'GOfficeVersion

        ' TEST Lock license and Access through license server
        If DEMO_VERSION = 0 Then
            ' The maintenance check always runs. When security fails it is still called with
            ' False, but its result is ignored and the function stays False.
            JalvaRioInitialisation = CheckSecurity()
            If JalvaRioInitialisation = True Then
                JalvaRioInitialisation = CheckMaintenance(True)
            Else
                CheckMaintenance(False)
            End If
        Else
            ' Allow you to debug
            JalvaRioInitialisation = True
        End If

        ' Without a supported Office version, the file filter offers only OpenOffice, text and xml
        ' files, so Office formats cannot be picked.
        Select Case GOfficeVersion
            Case OfficeVersion.Office_2003, OfficeVersion.Office_2007, 14
                GManagedFiles = "Office Documents (*.doc*)|*.doc*|Office Presentations (*.ppt*)|*.ppt*|Office Excel (*.xls[xm])|*.xlsx;*.xlsm|OpenOffice Documents(*.od*)|*.od*|Simple text (*.txt)|*.txt|Xml files (*.xml)|*.xml|All Files|*.doc*;*.ppt*;*.xlsx;*.xlsm;*.od*;*.txt;*.xml"
            Case Else

                GManagedFiles = "OpenOffice Documents(*.od*)|*.od*|Simple text (*.txt)|*.txt|Xml files (*.xml)|*.xml|All Files|*.od*;*.txt;*.xml"
        End Select

        Exit Function
    End Function

    Private Declare Function FreeConsole Lib "kernel32" () As Long

    ''' <summary>
    ''' Windows Forms and the Office COM servers need the main thread to be single-threaded
    ''' apartment.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        ' Get the CommandLine settings

        Dim myCommand As String() = System.Environment.GetCommandLineArgs()
        If UBound(myCommand) >= 1 Then   ' exe=#0
            ' Arguments after the exe name come as option/value pairs, so an odd count is
            ' rejected. "-help" alone is let through so that it reaches the loop.
            ' Example: "-from en -to fr" gives UBound = 4 and is accepted.
            If (UBound(myCommand) Mod 2 <> 0) And (UBound(myCommand) <> 1 Or myCommand(1).ToLower <> "-help") Then
                Usage()
            Else
                ' go for command line operations
                myConsoleMode = True

                myConsoleDocument = ""
                myConsoleFrom = ""
                myConsoleTo = ""
                myConsoleMemory = ""
                myConsolePriorityLayout = "true"
                myConsoleLogFilename = ""

                Dim i As Integer
                ' Each pass reads the option at i and its value at i + 1. Only the option name is
                ' lowercased; values are used exactly as typed.
                For i = 1 To UBound(myCommand) Step 2
                    Select Case myCommand(i).ToLower
                        Case "-help"
                            Usage()
                        Case "-document"
                            myConsoleDocument = myCommand(i + 1)
                        Case "-from"
                            myConsoleFrom = myCommand(i + 1)
                        Case "-to"
                            myConsoleTo = myCommand(i + 1)
                        Case "-memory"
                            myConsoleMemory = myCommand(i + 1)
                        Case "-prioritylayout"
                            myConsolePriorityLayout = myCommand(i + 1)
                            ' Only the exact lowercase value "true" turns PriorityLayout on;
                            ' "True", "yes" or anything else turns it off. When the option is
                            ' absent, My.Settings.PriorityLayout keeps its saved value, even
                            ' though myConsolePriorityLayout defaults to "true".
                            If myConsolePriorityLayout = "true" Then
                                My.Settings.PriorityLayout = True
                            Else
                                My.Settings.PriorityLayout = False
                            End If
                        Case "-logfilename"
                            myConsoleLogFilename = myCommand(i + 1)
                        Case Else
                            Usage()
                    End Select
                Next
                ' Every option except -prioritylayout is required, and the source and target
                ' languages must differ.
                If myConsoleDocument = "" Or myConsoleFrom = "" Or myConsoleTo = "" Or _
                    myConsoleMemory = "" Or myConsoleLogFilename = "" Or _
                    (myConsoleFrom = myConsoleTo) Then
                    Usage()
                Else
                    ' Initialise all JALVARIO
                    If JalvaRioInitialisation() = True Then

                        ' if OK get the document to be translated vs Directory
                        ' it must not be LOCKED of course
                        If TranslateDir.myIsTranslateFile(myConsoleDocument) Then
                            ' It is a file

                            Dim myCheck As New LockFile(myConsoleDocument)
                            ' A file locked under the current user's licence is still translated.
                            ' Only a lock held by another licence stops the translation.
                            If myCheck.IsLocked Then
                                ' Locked by another license: write nothing
                                If myCheck.UserLicense <> GLicense Then
                                    myBugMsgBox(myCheck.LockMsgLock)
                                Else
                                    ' Do your job
                                    myMsgConsole("NEW TRANSLATIONS from '" & myConsoleFrom & "' to '" & myConsoleTo & "' with memory=" & myConsoleMemory, "INFORMATION")
                                    ' Translate Directory
                                    TranslateDir.myTranslateFile(myConsoleDocument, False)
                                End If
                            Else
                                myMsgConsole("NEW TRANSLATIONS from '" & myConsoleFrom & "' to '" & myConsoleTo & "' with memory=" & myConsoleMemory, "INFORMATION")
                                ' Translate Directory
                                TranslateDir.myTranslateFile(myConsoleDocument, False)
                            End If
                        Else
                            ' it is a standard Directory   Translate Directory
                            myMsgConsole("NEW TRANSLATIONS from '" & myConsoleFrom & "' to '" & myConsoleTo & "' with memory=" & myConsoleMemory, "INFORMATION")
                            TranslateDir.myTranslateFile(myConsoleDocument, False)
                        End If
                        ' Quit Word and Ppt servers
                        On Error Resume Next
                        WordFileTranslator.wordApp.quit()
                        PowerPointTranslator.pptApp.quit()

                    Else
                        ' License problem
                        myBugMsgBox("License problem: please launch interactive Jalvario")
                    End If
                End If
            End If
        Else
            ' Launch Interactive JalvaRio

            ' remove console when simple click
            On Error Resume Next   ' no kernel32 under Mono
            FreeConsole()
            On Error GoTo 0

            myLicense = New License
            myKeyForm = New KeyForm
            ' Replaces the InitForm created when the module was first used. Application.Run below
            ' shows this new instance.
            myInitForm = New InitForm

            Dim SplashScreen1 As New SplashScreen1
            SplashScreen1.Show()

            ' La boucle suivante ne fonctionne pas forcément...
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(2000)
            SplashScreen1.Close()

            ' Returns only when InitForm closes, which ends the interactive session.
            System.Windows.Forms.Application.Run(myInitForm)

        End If

        ' END MAIN
    End Sub

End Module
