''' <summary>
''' Declares an empty public class that carries no fields, methods or events.
''' </summary>
Public Class ConsPedCompra

End Class
