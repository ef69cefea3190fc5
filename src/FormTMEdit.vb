''' <summary>
''' A form class with an empty body, declaring no members.
''' </summary>
Public Class FormTMEdit

End Class
