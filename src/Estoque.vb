''' <summary>
''' Declares the Estoque class with an empty body, so it adds no members.
''' </summary>
Public Class Estoque

End Class
