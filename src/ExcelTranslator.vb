''' <summary>
''' Each flag pairs by position with the file pattern at the same index. The first flag is always
''' True, so sharedStrings.xml is always translated whatever the settings say.
''' </summary>
Module ExcelTranslator


    ' Translate An Excel xlsx Document (An Excel xlsx Document Is A Zip File)
    Public Sub MyExcelTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        ' Segments, Fragments And Files To Translate
        SEGMENTS_TAGS = "c:v,a:p,si,comment,definedName"
        FRAGMENTS_TAGS = "t,a:t,c:v"

        ' List Of Files To Translate
        allFilesToTranslate = {"\xl\sharedStrings.xml",
                               "\xl\comments*.xml",
                               "\xl\diagrams\data*.xml",
                               "\xl\charts\chart*.xml",
                               "\xl\drawings\drawing*.xml"}

        ' List Of Flags To Translate Or not A File
        allFilesToTranslateFlags = {True,
                                    My.Settings.ExcelTranslateComments,
                                    My.Settings.ExcelTranslateDiagrams,
                                    My.Settings.ExcelTranslateCharts,
                                    My.Settings.ExcelTranslateDrawings}

        ' Perform The Translation
        MyGenericTranslation(FileToTranslate, Improve)

    End Sub


End Module
