''' <summary>
''' Declares the Estatisticas class with an empty body, so it adds no members.
''' </summary>
Public Class Estatisticas

End Class
