Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Suppliers (table Fornecedor). codigo is an auto-number; it is the code GerParCP writes into
''' ContasP.codigo.
''' </summary>
Public Class ClnFornecedor

    ''' <summary>
    ''' Only Alterar reads this field. CInt(Val(...)) turns "" into 0, which updates no row unless a
    ''' supplier has code 0.
    ''' </summary>
    Private _codigo As String
    Private _nome As String
    Private _telefone As String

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

    Public Property Telefone() As String
        Get
            Return _telefone
        End Get
        Set(ByVal value As String)
            _telefone = value
        End Set
    End Property

    ''' <summary>
    ''' Suppliers whose name starts with the text ("" lists all), by name. Columns Codigo (0),
    ''' Nome (1), Telefone (2): ContasP and GerParCP read cells 0 and 1.
    ''' </summary>
    Public Function Lista(ByVal nome As String) As DataSet
        Dim strSQL As New StringBuilder
        ' The aliases fix the column names and order that callers read by cell index. The text
        ' becomes a prefix pattern, for example "Ma" becomes "Ma%".
        strSQL.Append(" SELECT codigo AS Codigo, nome AS Nome, telefone AS Telefone FROM Fornecedor ")
        strSQL.Append(" WHERE nome LIKE @nome ORDER BY nome")

        Dim lObjBanco As New ClConBanco
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@nome", Trim(nome) & "%"))
    End Function

    ''' <summary>
    ''' codigo is left out so the table assigns it. The Codigo property is not updated after the
    ''' insert, so a caller that needs the new code has to look it up again, for example with Lista.
    ''' </summary>
    Public Sub Gravar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Fornecedor (nome, telefone) VALUES (@nome, @telefone)")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@nome", Trim(_nome)), New SqlParameter("@telefone", Trim(_telefone)))
    End Sub

    ''' <summary>
    ''' Val skips leading blanks, so _codigo needs no Trim here. Both nome and telefone are trimmed,
    ''' the same as in Gravar.
    ''' </summary>
    Public Sub Alterar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Fornecedor SET nome = @nome, telefone = @telefone WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@nome", Trim(_nome)), New SqlParameter("@telefone", Trim(_telefone)),
                                 New SqlParameter("@codigo", CInt(Val(_codigo))))
    End Sub

    ''' <summary>
    ''' Uses the argument rather than the Codigo property. "12" deletes supplier 12, and non-numeric
    ''' text gives 0.
    ''' </summary>
    Public Sub Excluir(ByVal codigo As String)
        Dim strSQL As New StringBuilder
        strSQL.Append(" DELETE FROM Fornecedor WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", CInt(Val(codigo))))
    End Sub

End Class
