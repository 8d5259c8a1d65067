' Stand-in for the Sweda SAT SI300 printer library, a Windows device DLL that cannot be had here.
' It is not the device: it prints nothing and only lets Cupom's report print run.
Public Module Declaracao_Func_SAT

    ' The real call prints the text; Cupom does not read what it returns.
    Public Function SI300_iImprimirTexto(ByVal texto As String, ByVal opcao As Integer) As Integer
        Return 0
    End Function

End Module
