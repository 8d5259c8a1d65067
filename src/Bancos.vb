''' <summary>
''' Declares Bancos as a class with no members of its own.
''' </summary>
Public Class Bancos

End Class
