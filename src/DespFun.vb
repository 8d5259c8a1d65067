''' <summary>
''' Declares the DespFun class with an empty body, so it adds no members.
''' </summary>
Public Class DespFun

End Class
