''' <summary>
''' Declares the Funcionarios class with an empty body, so it adds no members.
''' </summary>
Public Class Funcionarios

End Class
