''' <summary>
''' Has no members at all, so creating one gives an object with no state or operations.
''' </summary>
Public Class Senha

End Class
