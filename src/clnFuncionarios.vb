Imports System.Data.SqlClient
''' <summary>
''' Employees (table Funcionarios), looked up by CPF when a sale may be charged to one.
''' </summary>
Public Class clnFuncionarios

    ''' <summary>
    ''' The employee whose CPF is the argument (compared as typed); callers read cod_fun.
    ''' </summary>
    Public Function ListaCompra(ByVal strCpf As String) As System.Data.SqlClient.SqlDataReader

        Dim strSQL As String = _
        "select cod_fun from Funcionarios where cpf = @cpf"

        Dim lObjBanco As New ClConBanco
        ListaCompra = lObjBanco.RetornaDataReader(strSQL, New SqlParameter("@cpf", Trim(strCpf)))

    End Function

End Class
