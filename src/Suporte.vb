''' <summary>
''' Nothing is declared in the class body, so it offers only what Object provides.
''' </summary>
Public Class Suporte

End Class
