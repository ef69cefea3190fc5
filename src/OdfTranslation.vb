Module OdfTranslation

    ''' <summary>
    ''' Sets the shared tag and file globals before calling MyGenericTranslation, so each call
    ''' overwrites them; Improve is passed through unchanged.
    ''' </summary>
    Public Sub MyOdfTranslation(ByVal FileToTranslate As String, Optional ByVal Improve As Boolean = False)

        'V3.2 : working on fragment to translate 
        FRAGMENTS_TAGS = "text:soft-page-break,text:sequence,svg:desc,dc:title,meta:user-defined,text:index-title-template,text:line-break,text:s,text:tab,text:note,text:bookmark-end,text:bookmark-start,text:bookmark,text:p,text:h,text:span,text:a,text:title,text:user-defined,text:tab,text:text-input"

        'V3.3 : adding segmentaion for set of parameter (pertinent for odf files)
        SEGMENTS_TAGS = "text:p,text:h,dc:title,dc:description,dc:subject,meta:keyword,dc:language,meta:user-defined,text:tab,text:index-title-template"

        'will be treated in this translation
        allFilesToTranslate = New String() {"\content.xml", "\styles.xml", "\meta.xml"}
        ' One flag per entry of allFilesToTranslate, in the same order; all three parts are
        ' enabled.
        allFilesToTranslateFlags = New Boolean() {True, True, True}

        'Call the main function
        MyGenericTranslation(FileToTranslate, Improve)

    End Sub

End Module
