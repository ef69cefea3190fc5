Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

' Stand-in for PowerPoint's COM server ("PowerPoint.Application"), which CreateObject makes here.
' It reads a presentation from an Office Open XML package (there is no reader for the binary
' format here, so a .ppt given to it is read the same way), offers the slides, shapes and texts
' the program walks, and SaveAs writes the package back with the changed texts.

<ProgId("PowerPoint.Application")>
Public Class PowerPointApplication

    ''' <summary>
    ''' Fixed at "12.0" (Office 2007) whatever is installed, where PowerPoint reports its own
    ''' version.
    ''' </summary>
    Public ReadOnly Version As String = "12.0"   ' Office 2007
    Public Visible As Object
    Public WindowState As Integer
    Public ReadOnly ActiveWindow As New PptWindow
    Public ActivePresentation As PptPresentation
    Public ReadOnly Presentations As New PptPresentations(Me)

    Public Sub Quit()
        ActivePresentation = Nothing
    End Sub

End Class

Public Class PptWindow
    Public ViewType As Integer
End Class

Public Class PptPresentations

    Private ReadOnly myApplication As PowerPointApplication

    Public Sub New(ByVal application As PowerPointApplication)
        myApplication = application
    End Sub

    Public Function Open(ByVal FileName As String, Optional ByVal [ReadOnly] As Integer = 0) As PptPresentation
        myApplication.ActivePresentation = New PptPresentation(myApplication, OfficePackage.Load(FileName))
        Return myApplication.ActivePresentation
    End Function

End Class

Public Class PptPresentation

    Private ReadOnly myApplication As PowerPointApplication
    Private ReadOnly myPackage As OfficePackage
    Public ReadOnly Slides As New PptSlides

    Public Sub New(ByVal application As PowerPointApplication, ByVal package As OfficePackage)
        myApplication = application
        myPackage = package
        ' Slides in the order of their numbers: /ppt/slides/slide1.xml, slide2.xml...
        For Each myPart As OfficePackage.Part In package.Parts.Where(Function(p) Regex.IsMatch(p.Name, "^/ppt/slides/slide\d+\.xml$")).
                                                 OrderBy(Function(p) CInt(Regex.Match(p.Name, "\d+").Value))
            ' Slides follow the numbers in their part names, not the slide list in
            ' presentation.xml that PowerPoint follows, so a reordered deck can come out in
            ' another order.
            Slides.Add(New PptSlide(myPart.Xml))
        Next
    End Sub

    Public Sub SaveAs(ByVal FileName As String)
        myPackage.SaveZip(FileName)
    End Sub

    Public Sub Close()
        If myApplication.ActivePresentation Is Me Then myApplication.ActivePresentation = Nothing
    End Sub

End Class

Public Class PptSlides
    Inherits List(Of PptSlide)

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As PptSlide
        Get
            Return MyBase.Item(index - 1)
        End Get
    End Property

End Class

Public Class PptSlide

    Public ReadOnly Shapes As PptShapes

    Public Sub New(ByVal slide As XmlDocument)
        Dim myNames As New XmlNamespaceManager(slide.NameTable)
        myNames.AddNamespace("p", PptShape.P)
        Shapes = New PptShapes(slide.SelectSingleNode("//p:cSld/p:spTree", myNames))
    End Sub

    Public Sub [Select]()
    End Sub

End Class

''' <summary>
''' The shapes of a shape tree or a group, numbered from 1.
''' </summary>
Public Class PptShapes
    Inherits List(Of PptShape)

    Public Sub New(ByVal tree As XmlElement)
        For Each myElement As XmlElement In tree.ChildNodes.OfType(Of XmlElement)
            If {"sp", "graphicFrame", "grpSp", "pic", "cxnSp"}.Contains(myElement.LocalName) Then Add(New PptShape(myElement))
        Next
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As PptShape
        Get
            Return MyBase.Item(index - 1)
        End Get
    End Property

End Class

Public Class PptShape

    Public Const P As String = "http://schemas.openxmlformats.org/presentationml/2006/main"
    Public Const A As String = "http://schemas.openxmlformats.org/drawingml/2006/main"

    Private ReadOnly myElement As XmlElement

    Public Sub New(ByVal element As XmlElement)
        myElement = element
    End Sub

    Private Function Find(ByVal namespaceUri As String, ByVal localName As String) As XmlElement
        Return myElement.GetElementsByTagName(localName, namespaceUri).OfType(Of XmlElement).FirstOrDefault
    End Function

    ''' <summary>
    ''' MsoShapeType: placeholder 14, text box 17, auto shape 1, table 19, group 6, picture 13.
    ''' </summary>
    Public ReadOnly Property Type As Integer
        Get
            Select Case myElement.LocalName
                Case "sp"
                    If Find(P, "ph") IsNot Nothing Then Return 14
                    ' Any shape with a text body that is not a placeholder counts as a text box
                    ' here. PowerPoint gives 17 only to shapes made as text boxes and 1 to other
                    ' shapes holding text.
                    Return If(HasTextFrame, 17, 1)
                Case "tc"
                    Return 17
                Case "graphicFrame"
                    Return If(Find(A, "tbl") IsNot Nothing, 19, 1)
                Case "grpSp"
                    Return 6
                Case "pic"
                    Return 13
            End Select
            Return 1
        End Get
    End Property

    Public ReadOnly Property HasTextFrame As Boolean
        Get
            Return myElement.ChildNodes.OfType(Of XmlElement).Any(Function(e) e.LocalName = "txBody")
        End Get
    End Property

    Public ReadOnly Property TextFrame As PptTextFrame
        Get
            Return New PptTextFrame(myElement.ChildNodes.OfType(Of XmlElement).First(Function(e) e.LocalName = "txBody"))
        End Get
    End Property

    Public ReadOnly Property TextEffect As PptTextRange
        Get
            ' Returns the text frame's range rather than a TextEffectFormat as PowerPoint does.
            ' Only its Text property behaves alike.
            Return TextFrame.TextRange
        End Get
    End Property

    Public ReadOnly Property Table As PptTable
        Get
            Return New PptTable(Find(A, "tbl"))
        End Get
    End Property

    Public ReadOnly Property GroupItems As PptShapes
        Get
            Return New PptShapes(myElement)
        End Get
    End Property

    Public Sub [Select]()
    End Sub

End Class

Public Class PptTextFrame

    Public ReadOnly TextRange As PptTextRange

    Public Sub New(ByVal body As XmlElement)
        TextRange = New PptTextRange(body.ChildNodes.OfType(Of XmlElement).Where(Function(e) e.LocalName = "p").ToList)
    End Sub

End Class

''' <summary>
''' Paragraphs of a text body. Their texts are joined by vbCr; a line break inside a paragraph is
''' Chr(11).
''' </summary>
Public Class PptTextRange

    Private ReadOnly myParagraphs As List(Of XmlElement)

    Public Sub New(ByVal paragraphs As List(Of XmlElement))
        myParagraphs = paragraphs
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return myParagraphs.Count
        End Get
    End Property

    Public Function Paragraphs(Optional ByVal Start As Integer = -1, Optional ByVal Length As Integer = 1) As PptTextRange
        If Start = -1 Then Return Me
        Return New PptTextRange(myParagraphs.Skip(Start - 1).Take(Length).ToList)
    End Function

    Public Property Text As String
        Get
            Return String.Join(vbCr, myParagraphs.Select(AddressOf ParagraphText))
        End Get
        Set(ByVal value As String)
            For i As Integer = myParagraphs.Count - 1 To 1 Step -1
                myParagraphs(i).ParentNode.RemoveChild(myParagraphs(i))
                myParagraphs.RemoveAt(i)
            Next
            ' A value holding vbCr stays in the first paragraph as one text, where PowerPoint
            ' would split it into paragraphs.
            If myParagraphs.Count > 0 Then SetParagraphText(myParagraphs(0), value)
        End Set
    End Property

    Public Function Replace(ByVal FindWhat As String, ByVal ReplaceWhat As String) As PptTextRange
        ' Every occurrence in every paragraph is replaced, and the whole range is returned even
        ' with no match. PowerPoint's Replace changes only the first occurrence and returns
        ' Nothing when it finds none.
        For Each myParagraph As XmlElement In myParagraphs
            Dim myText As String = ParagraphText(myParagraph)
            If myText.Contains(FindWhat) Then SetParagraphText(myParagraph, myText.Replace(FindWhat, ReplaceWhat))
        Next
        Return Me
    End Function

    Private Shared Function ParagraphText(ByVal paragraph As XmlElement) As String
        Dim myText As New Text.StringBuilder
        For Each myElement As XmlElement In paragraph.ChildNodes.OfType(Of XmlElement)
            Select Case myElement.LocalName
                Case "r", "fld"
                    myText.Append(myElement.ChildNodes.OfType(Of XmlElement).Where(Function(e) e.LocalName = "t").Select(Function(e) e.InnerText).FirstOrDefault)
                Case "br"
                    myText.Append(Chr(11))
            End Select
        Next
        Return myText.ToString
    End Function

    ''' <summary>
    ''' The whole text goes into the first run, which keeps its format; the other runs go.
    ''' </summary>
    Private Shared Sub SetParagraphText(ByVal paragraph As XmlElement, ByVal text As String)
        Dim myRuns As List(Of XmlElement) = paragraph.ChildNodes.OfType(Of XmlElement).Where(Function(e) {"r", "fld", "br"}.Contains(e.LocalName)).ToList
        Dim myRun As XmlElement = myRuns.FirstOrDefault(Function(e) e.LocalName = "r")
        If myRun Is Nothing Then
            myRun = paragraph.OwnerDocument.CreateElement("a", "r", PptShape.A)
            myRun.AppendChild(paragraph.OwnerDocument.CreateElement("a", "t", PptShape.A))
            Dim myEnd As XmlElement = paragraph.ChildNodes.OfType(Of XmlElement).FirstOrDefault(Function(e) e.LocalName = "endParaRPr")
            paragraph.InsertBefore(myRun, myEnd)
        End If
        For Each myOther As XmlElement In myRuns
            If myOther IsNot myRun Then paragraph.RemoveChild(myOther)
        Next
        ' A Chr(11) line break becomes a space, where PowerPoint keeps it as a break.
        myRun.ChildNodes.OfType(Of XmlElement).First(Function(e) e.LocalName = "t").InnerText = text.Replace(Chr(11), " ")
    End Sub

End Class

Public Class PptTable

    Private ReadOnly myRows As List(Of XmlElement)
    Public ReadOnly Rows As ICollection
    Public ReadOnly Columns As ICollection

    Public Sub New(ByVal table As XmlElement)
        myRows = table.ChildNodes.OfType(Of XmlElement).Where(Function(e) e.LocalName = "tr").ToList
        Rows = myRows
        Columns = table.GetElementsByTagName("gridCol", PptShape.A).OfType(Of XmlElement).ToList
    End Sub

    Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As PptCell
        Return New PptCell(myRows(Row - 1).ChildNodes.OfType(Of XmlElement).Where(Function(e) e.LocalName = "tc")(Column - 1))
    End Function

End Class

Public Class PptCell

    Public ReadOnly Shape As PptShape

    Public Sub New(ByVal cell As XmlElement)
        Shape = New PptShape(cell)
    End Sub

End Class
