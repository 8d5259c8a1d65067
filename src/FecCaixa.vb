''' <summary>
''' Declares the FecCaixa class with an empty body, so it adds no members.
''' </summary>
Public Class FecCaixa

End Class
