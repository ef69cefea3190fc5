''' <summary>
''' Engine choices and origin codes shared by the translators.
''' </summary>
Module Translation

    ''' <summary>
    ''' My.Settings.Translator
    ''' </summary>
    Public Enum TranslatorChoice
        GoogleTranslate = 0
        MicrosoftTranslator = 1
        LecTranslator = 2   ' the program's own demo engine
    End Enum

    ''' <summary>
    ''' My.Settings.TranslatorVersion
    ''' </summary>
    Public Enum GoogleTranslatorVersion
        MultipleTranslation = 0   ' API v2, one "q=" item per string
        OneTranslation = 1        ' web page, one text
    End Enum

    ''' <summary>
    ''' Office version numbers as GetOfficeVersion returns them.
    ''' </summary>
    Public Enum OfficeVersion
        Office_XP = 10
        Office_2003 = 11
        Office_2007 = 12
    End Enum

    ' Origin of a translation, as myGetFromString labels it
    Public Const BLANK_TRANSLATION As Integer = 0
    Public Const CACHE_TRANSLATION As Integer = 2
    Public Const TM_NOT_FOUND As Integer = 3              ' sent to the engine
    Public Const TRANSLATE_AS_NUMBER As Integer = 4
    Public Const CACHE_FROM_IMPROVEMENT As Integer = 10   ' plus the TM index: -1 STD, 0 local, n the n-th TM

End Module
