''' <summary>
''' A form class that declares no members or event handlers.
''' </summary>
Public Class FormLock

End Class
