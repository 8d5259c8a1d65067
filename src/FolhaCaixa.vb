''' <summary>
''' Declares the FolhaCaixa class with an empty body, so it adds no members.
''' </summary>
Public Class FolhaCaixa

End Class
