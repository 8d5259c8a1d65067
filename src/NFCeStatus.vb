''' <summary>
''' Declares the NFCeStatus class with an empty body, so it adds no members.
''' </summary>
Public Class NFCeStatus

End Class
