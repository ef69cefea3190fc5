Imports System.Xml

''' <summary>
''' Lock of a document or a TM, kept in a small file beside it ("name.lck") so that every run sees
''' it. A lock whose LockUntil date has passed no longer holds; an empty LockUntil never expires.
''' </summary>
Public Class LockFile

    Public UserLicense As String = ""
    Public UserName As String = ""
    Public LockSince As String = ""
    Public LockUntil As String = ""

    Private myLockPath As String

    Public Sub New(ByVal path As String)
        myLockPath = path & ".lck"
    End Sub

    ''' <summary>
    ''' Reads the lock values when the lock file exists.
    ''' </summary>
    Public Function IsLocked() As Boolean
        If Not IO.File.Exists(myLockPath) Then Return False
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(myLockPath)
        UserLicense = xmlDoc.DocumentElement("license").InnerText
        UserName = xmlDoc.DocumentElement("name").InnerText
        LockSince = xmlDoc.DocumentElement("since").InnerText
        LockUntil = xmlDoc.DocumentElement("until").InnerText
        If LockUntil <> "" AndAlso IsDate(LockUntil) AndAlso CDate(LockUntil).Date < Date.Today Then Return False
        Return True
    End Function

    Public Sub Lock()
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml("<lock><license/><name/><since/><until/></lock>")
        xmlDoc.DocumentElement("license").InnerText = UserLicense
        xmlDoc.DocumentElement("name").InnerText = UserName
        xmlDoc.DocumentElement("since").InnerText = LockSince
        xmlDoc.DocumentElement("until").InnerText = LockUntil
        xmlDoc.Save(myLockPath)
    End Sub

    Public Sub UnLock()
        If IO.File.Exists(myLockPath) Then IO.File.Delete(myLockPath)
    End Sub

    Public Function LockMsgLock() As String
        Return "File locked by " & UserName & " (" & UserLicense & ") since " & LockSince & " until " & LockUntil
    End Function

End Class
