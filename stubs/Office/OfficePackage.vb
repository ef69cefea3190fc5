Imports System.IO.Compression

''' <summary>
''' An Office Open XML package in memory, for the Word and PowerPoint stand-ins: its parts with their
''' content types, read from a zip package or from Word's flat XML, and written as either.
''' </summary>
Public Class OfficePackage

    Public Class Part
        Public Name As String          ' "/word/document.xml"
        Public ContentType As String
        Public Xml As XmlDocument      ' an XML part
        Public Data As Byte()          ' any other part
    End Class

    Public ReadOnly Parts As New List(Of Part)

    Private Const PKG As String = "http://schemas.microsoft.com/office/2006/xmlPackage"
    Private Const TYPES As String = "http://schemas.openxmlformats.org/package/2006/content-types"

    Public Shared Function Load(ByVal path As String) As OfficePackage
        Dim myPackage As New OfficePackage
        Dim myBytes() As Byte = File.ReadAllBytes(path)
        ' Only a file starting with the zip signature "PK" is read as a package. Any other file is
        ' parsed as flat XML, so a binary .doc or .ppt makes XmlDocument.Load throw where Word or
        ' PowerPoint would open it.
        If myBytes.Length > 1 AndAlso myBytes(0) = AscW("P") AndAlso myBytes(1) = AscW("K") Then
            Using myZip As New ZipArchive(New MemoryStream(myBytes))
                Dim myTypes As New XmlDocument
                myTypes.Load(myZip.GetEntry("[Content_Types].xml").Open())
                For Each myEntry As ZipArchiveEntry In myZip.Entries
                    If myEntry.FullName = "[Content_Types].xml" OrElse myEntry.FullName.EndsWith("/") Then Continue For
                    Dim myPart As New Part With {.Name = "/" & myEntry.FullName}
                    myPart.ContentType = ContentTypeOf(myTypes, myPart.Name)
                    Using myStream As Stream = myEntry.Open(), myCopy As New MemoryStream
                        myStream.CopyTo(myCopy)
                        myPart.Data = myCopy.ToArray
                    End Using
                    If myPart.ContentType.EndsWith("xml") Then
                        myPart.Xml = New XmlDocument With {.PreserveWhitespace = True}
                        myPart.Xml.Load(New MemoryStream(myPart.Data))
                    End If
                    myPackage.Parts.Add(myPart)
                Next
            End Using
        Else
            Dim myFlat As New XmlDocument With {.PreserveWhitespace = True}
            myFlat.Load(New MemoryStream(myBytes))
            Dim myNames As New XmlNamespaceManager(myFlat.NameTable)
            myNames.AddNamespace("pkg", PKG)
            For Each myNode As XmlElement In myFlat.SelectNodes("/pkg:package/pkg:part", myNames)
                Dim myPart As New Part With {.Name = myNode.GetAttribute("name", PKG), .ContentType = myNode.GetAttribute("contentType", PKG)}
                Dim myXmlData As XmlElement = myNode.SelectSingleNode("pkg:xmlData", myNames)
                If myXmlData IsNot Nothing Then
                    myPart.Xml = New XmlDocument With {.PreserveWhitespace = True}
                    myPart.Xml.AppendChild(myPart.Xml.ImportNode(myXmlData.ChildNodes.OfType(Of XmlElement).First, True))
                Else
                    myPart.Data = Convert.FromBase64String(myNode.SelectSingleNode("pkg:binaryData", myNames).InnerText)
                End If
                myPackage.Parts.Add(myPart)
            Next
        End If
        Return myPackage
    End Function

    Private Shared Function ContentTypeOf(ByVal myTypes As XmlDocument, ByVal name As String) As String
        For Each myType As XmlElement In myTypes.DocumentElement.ChildNodes.OfType(Of XmlElement)
            If myType.LocalName = "Override" AndAlso String.Equals(myType.GetAttribute("PartName"), name, StringComparison.OrdinalIgnoreCase) Then Return myType.GetAttribute("ContentType")
        Next
        For Each myType As XmlElement In myTypes.DocumentElement.ChildNodes.OfType(Of XmlElement)
            If myType.LocalName = "Default" AndAlso name.EndsWith("." & myType.GetAttribute("Extension"), StringComparison.OrdinalIgnoreCase) Then Return myType.GetAttribute("ContentType")
        Next
        Return "application/octet-stream"
    End Function

    ''' <summary>
    ''' Writes the package as a zip, its content types listed part by part.
    ''' </summary>
    Public Sub SaveZip(ByVal path As String)
        Using myFile As FileStream = File.Create(path), myZip As New ZipArchive(myFile, ZipArchiveMode.Create)
            Dim myTypes As New XmlDocument
            ' Every part gets an Override entry and no Default entries are written, unlike Word,
            ' which lists extensions such as rels and xml as Defaults.
            myTypes.LoadXml("<Types xmlns=""" & TYPES & """/>")
            For Each myPart As Part In Parts
                Dim myOverride As XmlElement = myTypes.CreateElement("Override", TYPES)
                myOverride.SetAttribute("PartName", myPart.Name)
                myOverride.SetAttribute("ContentType", myPart.ContentType)
                myTypes.DocumentElement.AppendChild(myOverride)
            Next
            Using myStream As Stream = myZip.CreateEntry("[Content_Types].xml").Open()
                myTypes.Save(myStream)
            End Using
            For Each myPart As Part In Parts
                Using myStream As Stream = myZip.CreateEntry(myPart.Name.TrimStart("/"c)).Open()
                    If myPart.Xml IsNot Nothing Then myPart.Xml.Save(myStream) Else myStream.Write(myPart.Data, 0, myPart.Data.Length)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes the package as Word's flat XML: one XML file whose parts hold their XML or base64 data.
    ''' </summary>
    Public Sub SaveFlat(ByVal path As String)
        Dim myFlat As New XmlDocument With {.PreserveWhitespace = True}
        myFlat.AppendChild(myFlat.CreateXmlDeclaration("1.0", "UTF-8", "yes"))
        ' The processing instruction always names Word, so a PowerPoint package saved this way is
        ' marked as a Word document.
        myFlat.AppendChild(myFlat.CreateProcessingInstruction("mso-application", "progid=""Word.Document"""))
        Dim myRoot As XmlElement = myFlat.AppendChild(myFlat.CreateElement("pkg", "package", PKG))
        For Each myPart As Part In Parts
            Dim myNode As XmlElement = myRoot.AppendChild(myFlat.CreateElement("pkg", "part", PKG))
            myNode.SetAttribute("name", PKG, myPart.Name)
            myNode.SetAttribute("contentType", PKG, myPart.ContentType)
            If myPart.Xml IsNot Nothing Then
                myNode.AppendChild(myFlat.CreateElement("pkg", "xmlData", PKG)).AppendChild(myFlat.ImportNode(myPart.Xml.DocumentElement, True))
            Else
                myNode.AppendChild(myFlat.CreateElement("pkg", "binaryData", PKG)).InnerText = Convert.ToBase64String(myPart.Data)
            End If
        Next
        myFlat.Save(path)
    End Sub

End Class
