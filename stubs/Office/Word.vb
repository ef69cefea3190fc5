Imports System.Runtime.InteropServices

' Stand-in for Word's COM server ("Word.Application"), which CreateObject makes here: it opens a
' .docx or a flat XML document and saves it as flat XML (FileFormat 19) or as a .docx (12).

<ProgId("Word.Application")>
Public Class WordApplication

    Public Visible As Boolean
    Public DisplayAlerts As Boolean
    Public ActiveDocument As WordDocument
    Public ReadOnly Documents As New WordDocuments(Me)

    Public Sub Quit()
        ActiveDocument = Nothing
    End Sub

End Class

Public Class WordDocuments

    Private ReadOnly myApplication As WordApplication

    Public Sub New(ByVal application As WordApplication)
        myApplication = application
    End Sub

    Public Function Open(ByVal FileName As String) As WordDocument
        myApplication.ActiveDocument = New WordDocument(myApplication, OfficePackage.Load(FileName))
        Return myApplication.ActiveDocument
    End Function

End Class

Public Class WordDocument

    Private ReadOnly myApplication As WordApplication
    Private ReadOnly myPackage As OfficePackage

    Public Sub New(ByVal application As WordApplication, ByVal package As OfficePackage)
        myApplication = application
        myPackage = package
    End Sub

    Public Sub SaveAs(ByVal FileName As String, ByVal FileFormat As Integer, Optional ByVal LockComments As Boolean = False,
                      Optional ByVal Password As String = "", Optional ByVal AddToRecentFiles As Boolean = True,
                      Optional ByVal WritePassword As String = "", Optional ByVal ReadOnlyRecommended As Boolean = False,
                      Optional ByVal EmbedTrueTypeFonts As Boolean = False, Optional ByVal SaveNativePictureFormat As Boolean = False,
                      Optional ByVal SaveFormsData As Boolean = False, Optional ByVal SaveAsAOCELetter As Boolean = False)
        Select Case FileFormat
            Case 19 ' wdFormatFlatXML
                myPackage.SaveFlat(FileName)
            Case 12 ' wdFormatXMLDocument
                myPackage.SaveZip(FileName)
            Case Else
                ' Word itself saves in many more formats, such as the binary .doc. Here any format
                ' other than 19 and 12 throws.
                Throw New NotSupportedException("Word stand-in: file format " & FileFormat)
        End Select
    End Sub

    Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
        If myApplication.ActiveDocument Is Me Then myApplication.ActiveDocument = Nothing
    End Sub

End Class

' Stand-in for Excel's COM server ("Excel.Application"): the program only opens a workbook in it
' and shows it.
<ProgId("Excel.Application")>
Public Class ExcelApplication

    Public Visible As Boolean
    Public ReadOnly Workbooks As New ExcelWorkbooks

End Class

Public Class ExcelWorkbooks

    Public ReadOnly Opened As New List(Of String)

    ''' <summary>
    ''' Only checks that the file exists and records its name. No workbook object is made.
    ''' </summary>
    Public Function Open(ByVal FileName As String) As String
        If Not File.Exists(FileName) Then Throw New FileNotFoundException("Excel stand-in: " & FileName)
        Opened.Add(FileName)
        Return FileName
    End Function

End Class
