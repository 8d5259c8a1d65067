''' <summary>
''' No members are declared, so the type holds no data and does nothing by itself.
''' </summary>
Public Class ValeTransporte

End Class
