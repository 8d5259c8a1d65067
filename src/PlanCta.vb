''' <summary>
''' Declares no fields, properties or methods, so instances carry neither data nor behaviour.
''' </summary>
Public Class PlanCta

End Class
