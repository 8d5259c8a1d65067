''' <summary>
''' Wait window that Cupom shows (Show, Refresh) while it writes an NF-e, and closes afterwards.
''' </summary>
Public Class Emitindo

End Class
