Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Payment forms (table FormaPgto). Callers take the first 2 characters of "codigo  forma" as the
''' code, so codes run from 1 to 99; form 1 is the cash form whose desconto Pedido's quote uses.
''' credito holds up to 10 day counts in 3-character slots every 4 characters ("030 060 090 ...").
''' Amounts reach this class as dot-decimal text.
''' </summary>
Public Class ClnFormaPgt

    ''' <summary>
    ''' Parametros, PesqForma and Excluir all turn the code into an int with CInt(Val(Trim(...))).
    ''' So "1 " and "01" both give 1, and text with no leading digits gives 0, which matches no code
    ''' in the 1 to 99 range.
    ''' </summary>
    Private _codigo As String
    Private _forma As String
    Private _estatus As String
    Private _tipoforma As String
    Private _gercred As String
    ''' <summary>
    ''' Saved exactly as given, with no Trim, so the blanks between day counts keep their
    ''' 4-character spacing.
    ''' </summary>
    Private _credito As String
    ''' <summary>
    ''' taxa, disporc and desconto must hold number text when Parametros runs. An empty or
    ''' non-numeric value makes Decimal.Parse throw before any SQL is sent.
    ''' </summary>
    Private _taxa As String
    Private _disporc As String
    Private _desconto As String
    ''' <summary>
    ''' Bank code as text. Parametros stores it as an int: "3" gives 3, and "" gives 0.
    ''' </summary>
    Private _banco As String

    Public Property codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property

    Public Property forma() As String
        Get
            Return _forma
        End Get
        Set(ByVal value As String)
            _forma = value
        End Set
    End Property

    Public Property estatus() As String
        Get
            Return _estatus
        End Get
        Set(ByVal value As String)
            _estatus = value
        End Set
    End Property

    Public Property tipoforma() As String
        Get
            Return _tipoforma
        End Get
        Set(ByVal value As String)
            _tipoforma = value
        End Set
    End Property

    Public Property gercred() As String
        Get
            Return _gercred
        End Get
        Set(ByVal value As String)
            _gercred = value
        End Set
    End Property

    Public Property credito() As String
        Get
            Return _credito
        End Get
        Set(ByVal value As String)
            _credito = value
        End Set
    End Property

    Public Property taxa() As String
        Get
            Return _taxa
        End Get
        Set(ByVal value As String)
            _taxa = value
        End Set
    End Property

    Public Property disporc() As String
        Get
            Return _disporc
        End Get
        Set(ByVal value As String)
            _disporc = value
        End Set
    End Property

    Public Property desconto() As String
        Get
            Return _desconto
        End Get
        Set(ByVal value As String)
            _desconto = value
        End Set
    End Property

    Public Property banco() As String
        Get
            Return _banco
        End Get
        Set(ByVal value As String)
            _banco = value
        End Set
    End Property

    ''' <summary>
    ''' Every payment form whose name starts with the text ("" lists all), all columns, by code.
    ''' </summary>
    Public Function ListarForma(ByVal nome As String) As SqlDataReader
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT * FROM FormaPgto ")
        ' The filter is a prefix match: nome "Che" becomes "Che%". Any % or _ typed into nome also
        ' acts as a wildcard.
        strSQL.Append(" WHERE forma LIKE @forma ORDER BY codigo")

        Dim lObjBanco As New ClConBanco
        ' Trim of Nothing gives "", so a missing name lists every form.
        ListarForma = lObjBanco.RetornaDataReader(strSQL.ToString, New SqlParameter("@forma", Trim(nome) & "%"))
    End Function

    ''' <summary>
    ''' All columns of one form. Callers pass the code as text, at times with a trailing blank ("1 ").
    ''' </summary>
    Public Function PesqForma(ByVal codigo As String) As SqlDataReader
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT * FROM FormaPgto WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        ' The code text is converted to an int: "1 " gives 1, and a blank code gives 0.
        PesqForma = lObjBanco.RetornaDataReader(strSQL.ToString, New SqlParameter("@codigo", CInt(Val(Trim(codigo)))))
    End Function

    ''' <summary>
    ''' Grid of the FormaPgto screen, in column order: codigo, forma, estatus, tipoforma, gercred,
    ''' credito, taxa, disporc, desconto, banco.
    ''' </summary>
    Public Function Lista() As DataSet
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT codigo, forma, estatus, tipoforma, gercred, credito, taxa, disporc, desconto, banco ")
        strSQL.Append(" FROM FormaPgto ORDER BY codigo")

        Dim lObjBanco As New ClConBanco
        ' There are no parameters and no filter. The column order comes from the SELECT list, so
        ' keep it in step with the grid.
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString)
    End Function

    ''' <summary>
    ''' Unlike Fornecedor, codigo is not generated by the table, so the caller picks it. Parametros
    ''' runs before the command, so a bad amount fails with nothing written.
    ''' </summary>
    Public Sub Gravar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma, gercred, credito, taxa, disporc, desconto, banco) ")
        strSQL.Append(" VALUES (@codigo, @forma, @estatus, @tipoforma, @gercred, @credito, @taxa, @disporc, @desconto, @banco)")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, Parametros())
    End Sub

    ''' <summary>
    ''' Changes every column except codigo, which only selects the row. If no form has that code,
    ''' nothing changes and no error is raised here.
    ''' </summary>
    Public Sub Alterar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE FormaPgto SET forma = @forma, estatus = @estatus, tipoforma = @tipoforma, gercred = @gercred, ")
        strSQL.Append(" credito = @credito, taxa = @taxa, disporc = @disporc, desconto = @desconto, banco = @banco ")
        strSQL.Append(" WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, Parametros())
    End Sub

    ''' <summary>
    ''' Uses the argument, not the codigo property. The conversion is the same as in PesqForma, so
    ''' "1 " deletes form 1.
    ''' </summary>
    Public Sub Excluir(ByVal codigo As String)
        Dim strSQL As New StringBuilder
        strSQL.Append(" DELETE FROM FormaPgto WHERE codigo = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", CInt(Val(Trim(codigo)))))
    End Sub

    ''' <summary>
    ''' Gravar and Alterar share this one array, so a column added here must also be added to both
    ''' SQL texts. A new array is built on each call because a SqlParameter cannot belong to two
    ''' commands. Example: taxa "2.50" becomes 2.50D and banco "" becomes 0. Only forma is trimmed.
    ''' </summary>
    Private Function Parametros() As SqlParameter()
        Return New SqlParameter() {
            New SqlParameter("@codigo", CInt(Val(Trim(_codigo)))),
            New SqlParameter("@forma", Trim(_forma)),
            New SqlParameter("@estatus", _estatus),
            New SqlParameter("@tipoforma", _tipoforma),
            New SqlParameter("@gercred", _gercred),
            New SqlParameter("@credito", _credito),
            New SqlParameter("@taxa", Decimal.Parse(_taxa, Globalization.CultureInfo.InvariantCulture)),
            New SqlParameter("@disporc", Decimal.Parse(_disporc, Globalization.CultureInfo.InvariantCulture)),
            New SqlParameter("@desconto", Decimal.Parse(_desconto, Globalization.CultureInfo.InvariantCulture)),
            New SqlParameter("@banco", CInt(Val(Trim(_banco))))}
    End Function

End Class
