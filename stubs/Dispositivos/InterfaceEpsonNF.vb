' Stand-in for the Epson fiscal printer interface (InterfaceEpsonNF.dll), a Windows device DLL
' that cannot be had here. It is not the device: it only lets Cupom's exit run.
Public Module InterfaceEpsonNF

    ' The real call closes the printer's serial/USB port; 1 means success.
    Public Function FechaPorta() As Integer
        Return 1
    End Function

End Module
