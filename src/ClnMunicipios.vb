Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Municipalities (table Municipios): IBGE code (7 digits), name and UF, as the NF-e needs them
''' for cMun, xMun and UF.
''' </summary>
Public Class ClnMunicipios

    ''' <summary>
    ''' Key of the row: Gravar inserts it, and Alterar uses it only in its WHERE, so Alterar cannot
    ''' change a municipality's code.
    ''' </summary>
    Private _codigo As String
    Private _nome As String
    Private _uf As String

    Public Property Codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            _nome = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in capitals: Cupom compares the UF with "SP".
    ''' </summary>
    Public Property UF() As String
        Get
            Return _uf
        End Get
        Set(ByVal value As String)
            ' The value must not be Nothing, because ToUpper is called on it. A value of "sp" is
            ' stored as "SP".
            _uf = value.ToUpper
        End Set
    End Property

    ''' <summary>
    ''' Municipalities whose name starts with the text ("" lists all), by name. Columns Codigo (0),
    ''' Municipio (1), UF (2).
    ''' </summary>
    Public Function Lista(ByVal nome As String) As DataSet
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT codigo AS Codigo, nome AS Municipio, uf AS UF FROM Municipios ")
        strSQL.Append(" WHERE nome LIKE @nome ORDER BY nome, uf")

        Dim lObjBanco As New ClConBanco
        ' Trim and the appended % make a prefix search. "Sao" becomes "Sao%", and a blank or
        ' Nothing argument becomes "%", which matches every row. A % or _ inside the text still
        ' acts as a LIKE wildcard.
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@nome", Trim(nome) & "%"))
    End Function

    Public Function PesqMunicipio(ByVal codigo As String) As SqlDataReader
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT codigo, nome, uf FROM Municipios WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        ' The code is trimmed before the comparison, so a code typed with spaces around it still
        ' finds its row. An unknown code gives a reader with no row.
        PesqMunicipio = lObjBanco.RetornaDataReader(strSQL.ToString, New SqlParameter("@codigo", Trim(codigo)))
    End Function

    Public Sub Gravar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Municipios (codigo, nome, uf) VALUES (@codigo, @nome, @uf)")

        Dim lObjBanco As New ClConBanco
        ' Every value is trimmed before it is written. UF is already in capitals because its
        ' setter converts it.
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(_codigo)), New SqlParameter("@nome", Trim(_nome)),
                                 New SqlParameter("@uf", Trim(_uf)))
    End Sub

    Public Sub Alterar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Municipios SET nome = @nome, uf = @uf WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        ' Nome and UF are rewritten only on the row whose code matches. An unknown code changes
        ' nothing.
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(_codigo)), New SqlParameter("@nome", Trim(_nome)),
                                 New SqlParameter("@uf", Trim(_uf)))
    End Sub

    Public Sub Excluir(ByVal codigo As String)
        Dim strSQL As New StringBuilder
        strSQL.Append(" DELETE FROM Municipios WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        ' Uses the argument, not the Codigo property, so the object's state does not matter here.
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(codigo)))
    End Sub

End Class
