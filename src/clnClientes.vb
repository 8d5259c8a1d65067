' Maps one client record onto the cliente table and builds every statement as concatenated SQL
' text. Callers fill an instance through the properties, whose setters fold most text to upper or
' lower case. They then call Gravar or GraCliPed to insert, Alterar or AtuHistorico to update by
' codigo, or AltCliPed and BaixaCred to update by cpf_cnpj. The list and lookup functions take
' their filter as an argument, except Lista2, which also reads the column name stored in
' wPesquisa. Text values pass through SqlTexto, and the one dynamic column name passes through
' SqlColuna, before ClConBanco receives the statement.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Public Class clnClientes

    ''' <summary>
    ''' Backing values that the SQL builders read directly; each holds whatever its setter stored,
    ''' so text read from here is already case-folded wherever the setter does that.
    ''' </summary>
    Private _codigo As Integer
    Private _nome As String
    Private _apelido As String
    Private _evento As String
    Private _sexo As String
    Private _cpf_cnpj As String
    Private _endereco As String
    Private _bairro As String
    Private _cidade As String
    Private _estado As String
    Private _cep As String
    Private _site As String
    Private _email As String
    Private _telefone As String
    Private _celular As String
    Private _fax As String
    Private _nascimento As String
    Private _tipo_pessoa As String
    Private _observacao As String

    ''' <summary>
    ''' _Data is a Date while the data property exchanges strings, so every read and write goes
    ''' through VB's culture-dependent conversion between String and Date.
    ''' </summary>
    Private _Data As Date
    ''' <summary>
    ''' From here on the fields are Public; assigning one directly, for example _contato = "ana",
    ''' skips the setter's ToUpper, and the lower-case value then reaches Gravar or Alterar
    ''' unchanged.
    ''' </summary>
    Public _txtNomes As String
    Public _cabecalho As String
    Public _contato As String

    Public _inscmun As String
    Public _inscest As String
    Public _ramoatividade As String
    Public _formulario As String
    Public _Credito As String
    Public _Desconto As String
    Public _Pesquisa As String
    Public _Historico As String

    Public Property Historico() As String
        Get
            Return _Historico
        End Get
        Set(ByVal value As String)
            _Historico = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the column name that Lista2 searches; it must be set before Lista2 is called, and it
    ''' is quoted by SqlColuna when the query is built.
    ''' </summary>
    Public Property wPesquisa() As String
        Get
            Return _Pesquisa
        End Get
        Set(ByVal value As String)
            _Pesquisa = value.ToUpper
        End Set
    End Property

    Public Property codigo() As Integer
        Get
            Return _codigo
        End Get
        Set(ByVal value As Integer)
            _codigo = value
        End Set
    End Property

    Public Property Credito() As String
        Get
            Return _Credito
        End Get
        Set(ByVal value As String)
            _Credito = value
        End Set
    End Property

    Public Property Desconto() As String
        Get
            Return _Desconto
        End Get
        Set(ByVal value As String)
            _Desconto = value
        End Set
    End Property

    Public Property contato() As String
        Get
            Return _contato
        End Get
        Set(ByVal value As String)
            ' Setters that call ToUpper or ToLower on value throw NullReferenceException when
            ' given Nothing; plain setters such as telefone accept Nothing, which SqlTexto passes
            ' through and concatenation turns into ''.
            _contato = value.ToUpper
        End Set
    End Property

    Public Property Evento() As String
        Get
            Return _evento
        End Get
        Set(ByVal value As String)
            _evento = value.ToUpper
        End Set
    End Property

    Public Property RamoAtividade() As String
        Get
            Return _ramoatividade
        End Get
        Set(ByVal value As String)
            _ramoatividade = value.ToUpper
        End Set
    End Property
    Public Property inscmun() As String
        Get
            Return _inscmun
        End Get
        Set(ByVal value As String)
            ' Registration numbers are lower-cased, unlike the name fields, so "AB12" is stored as
            ' "ab12".
            _inscmun = value.ToLower
        End Set
    End Property

    Public Property cabecalho() As String
        Get
            Return _cabecalho
        End Get
        Set(ByVal value As String)
            _cabecalho = value
        End Set
    End Property
    Public Property inscest() As String
        Get
            Return _inscest
        End Get
        Set(ByVal value As String)
            _inscest = value.ToLower
        End Set
    End Property

    Public Property email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value.ToLower
        End Set
    End Property

    Public Property tipo_pessoa() As String
        Get
            Return _tipo_pessoa
        End Get
        Set(ByVal value As String)
            _tipo_pessoa = value.ToUpper
        End Set
    End Property

    Public Property nome() As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            _nome = value.ToUpper
        End Set
    End Property

    Public Property Apelido() As String
        Get
            Return _apelido
        End Get
        Set(ByVal value As String)
            _apelido = value.ToUpper
        End Set
    End Property

    Public Property sexo() As String
        Get
            Return _sexo
        End Get
        Set(ByVal value As String)
            _sexo = value
        End Set
    End Property

    Public Property telefone() As String
        Get
            Return _telefone
        End Get
        Set(ByVal value As String)
            _telefone = value
        End Set
    End Property

    Public Property celular() As String
        Get
            Return _celular
        End Get
        Set(ByVal value As String)
            _celular = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; AltCliPed, BaixaCred, TotalCredito and PesqCliente match on this
    ''' value with plain equality, so writers and searchers must use the same punctuation.
    ''' </summary>
    Public Property cpf_cnpj() As String
        Get
            Return _cpf_cnpj
        End Get
        Set(ByVal value As String)
            _cpf_cnpj = value
        End Set
    End Property

    Public Property endereco() As String
        Get
            Return _endereco
        End Get
        Set(ByVal value As String)
            _endereco = value.ToUpper
        End Set
    End Property

    Public Property fax() As String
        Get
            Return _fax
        End Get
        Set(ByVal value As String)
            _fax = value
        End Set
    End Property

    Public Property bairro() As String
        Get
            Return _bairro
        End Get
        Set(ByVal value As String)
            _bairro = value.ToUpper
        End Set
    End Property

    Public Property cidade() As String
        Get
            Return _cidade
        End Get
        Set(ByVal value As String)
            _cidade = value.ToUpper
        End Set
    End Property

    Public Property estado() As String
        Get
            Return _estado
        End Get
        Set(ByVal value As String)
            _estado = value.ToUpper
        End Set
    End Property

    Public Property cep() As String
        Get
            Return _cep
        End Get
        Set(ByVal value As String)
            _cep = value.ToUpper
        End Set
    End Property

    Public Property observacao() As String
        Get
            Return _observacao
        End Get
        Set(ByVal value As String)
            _observacao = value.ToUpper
        End Set
    End Property

    Public Property data() As String
        Get
            Return _Data
        End Get
        Set(ByVal value As String)
            ' The text is upper-cased and then converted to Date with the current culture; text
            ' that does not parse as a date raises InvalidCastException here, and the getter
            ' formats the Date back with that same culture.
            _Data = value.ToUpper
        End Set
    End Property

    Public Property nascimento() As String
        Get
            Return _nascimento
        End Get
        Set(ByVal value As String)
            _nascimento = value
        End Set
    End Property

    Public Property site() As String
        Get
            Return _site
        End Get
        Set(ByVal value As String)
            _site = value.ToLower
        End Set
    End Property

    Public Property formulario() As String
        Get
            Return _formulario
        End Get
        Set(ByVal value As String)
            _formulario = value.ToUpper
        End Set
    End Property

    ''' <summary>
    ''' Returns quantity and product description for the lines of one order whose Pedido.estatus is
    ''' 'P', joining Det_Pedido to Produtos by product code and to Pedido by order number.
    ''' </summary>
    Public Function ListaPedido(ByRef strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" select Det_Pedido.qtd, Produtos.descricao")

        strSQL.Append(" from Det_Pedido, Produtos,Pedido")

        ' A blank argument does not widen the search; it filters on order number '0', so only
        ' lines of that order, if any, come back.
        If Trim(strDescricao) = "" Then
            strSQL.Append(" where Det_Pedido .numPedido =	'0' and Det_Pedido.numPedido = Pedido.numPedido and Det_Pedido.cod_pro = Produtos.codigo and Pedido.estatus = 'P'")
        Else
            strSQL.Append(" where Det_Pedido .numPedido =	'" & SqlTexto(strDescricao) & "' and Det_Pedido.numPedido = Pedido.numPedido and Det_Pedido.cod_pro = Produtos.codigo and Pedido.estatus = 'P'")
        End If
        Dim lObjBanco As New ClConBanco
        ListaPedido = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    ''' <summary>
    ''' Lists the detail lines of every order with estatus 'P' that has a receivable in ContasR for
    ''' the client code passed in.
    ''' </summary>
    Public Function ListaPedidoTodos(ByRef strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append("select Pedido.numpedido as Pedido, Det_Pedido.qtd, Produtos.descricao, Det_Pedido.sequencia")

        strSQL.Append(" from Det_Pedido, Produtos,Pedido, ContasR ")

        If Trim(strDescricao) = "" Then
            ' Joining ContasR repeats each detail line once per receivable row of its order, so
            ' GROUP BY over all four selected columns folds them back. For example, an order split
            ' into 3 ContasR rows yields each item 3 times before grouping and once after. An
            ' empty argument filters on ContasR.codigo = ''.
            strSQL.Append(" where Det_Pedido.numPedido = Pedido.numPedido and Pedido.numPedido = ContasR.documento  and Det_Pedido.cod_pro = Produtos.codigo and Pedido.estatus = 'P'  and ContasR.codigo = '" & SqlTexto(strDescricao) & "' group by Pedido.numpedido, Det_Pedido.qtd, Produtos.descricao, Det_Pedido.sequencia ")
        Else
            strSQL.Append(" where Det_Pedido.numPedido = Pedido.numPedido and Pedido.numPedido = ContasR.documento  and Det_Pedido.cod_pro = Produtos.codigo and Pedido.estatus = 'P'  and ContasR.codigo = '" & SqlTexto(strDescricao) & "' group by Pedido.numpedido, Det_Pedido.qtd, Produtos.descricao, Det_Pedido.sequencia ")
        End If
        Dim lObjBanco As New ClConBanco
        ListaPedidoTodos = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    ''' <summary>
    ''' Prefix search on client name, sorted by name, returning a DataSet for display.
    ''' </summary>
    Public Function Lista(ByRef strDescricao As String) As System.Data.DataSet


        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT  Nome, Telefone, cpf_cnpj as Documento, Apelido, cod_cli ")

        strSQL.Append(" FROM cliente ")
        ' The argument is trimmed and its quotes doubled, so " AB'C " becomes like 'AB''C%'; an
        ' empty argument becomes like '%' and returns every client.
        strSQL.Append(" WHERE nome like '" & SqlTexto(Trim(strDescricao)) & "%' order by nome")

        Dim lObjBanco As New ClConBanco
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function
    ''' <summary>
    ''' Same prefix search as Lista, but the column comes from wPesquisa and no ORDER BY is applied.
    ''' </summary>
    Public Function Lista2(ByRef strDescricao As String) As System.Data.DataSet


        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT  Nome, Telefone, cpf_cnpj as Documento, Evento, cod_cli ")

        strSQL.Append(" FROM cliente ")
        ' With wPesquisa "CIDADE" and argument "SAN", the clause becomes WHERE [CIDADE] like
        ' 'SAN%'.
        strSQL.Append(" WHERE " & SqlColuna(_Pesquisa) & " like '" & SqlTexto(Trim(strDescricao)) & "%'")

        Dim lObjBanco As New ClConBanco
        Lista2 = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    Public Function ListaCli(ByRef strDescricao As String) As System.Data.DataSet
        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT  Nome, Bairro, Telefone, Contato, cod_cli as Codigo")

        strSQL.Append(" FROM cliente ")
        strSQL.Append(" WHERE nome like '" & SqlTexto(Trim(strDescricao)) & "%' order by nome")

        Dim lObjBanco As New ClConBanco
        ListaCli = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    Public Function ListaDebCli(ByRef strDescricao As String) As System.Data.DataSet
        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        ' The correlated subquery sums each client's ContasR.valor over rows whose controle is not
        ' 'P', and ISNULL turns the no-rows case into 0. For example, rows of 50 (open) and 30
        ' ('P') give Valor 50. Rows whose controle is NULL fail the <> test, so they are not
        ' summed.
        strSQL.Append(" select cliente.Cod_cli as Codigo, Cliente.Nome, Cliente.Telefone, cliente.Bairro, isnull((Select SUM(contasr.valor) as valor from ContasR where contasr.codigo = Cliente.cod_cli and ContasR.controle <> 'P'),0) as Valor")

        strSQL.Append(" FROM cliente ")
        ' The sum is repeated in WHERE because a SELECT alias cannot be referenced there; only
        ' clients whose open total is above 0 are returned.
        strSQL.Append(" WHERE isnull((Select SUM(contasr.valor) as valor from ContasR where contasr.codigo = Cliente.cod_cli and ContasR.controle <> 'P'),0) > 0 order by cliente.nome")

        Dim lObjBanco As New ClConBanco
        ListaDebCli = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    ''' <summary>
    ''' Despite the parameter's name, the trimmed argument is compared with cod_cli, so callers pass
    ''' a client code.
    ''' </summary>
    Public Sub Excluir(ByVal Nome As String)

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" DELETE FROM Cliente ")

        strSQL.Append(" WHERE cod_cli = '" & SqlTexto(Trim(Nome)) & "'")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub

    ''' <summary>
    ''' Inserts a new client from all 25 listed columns; cod_cli is not supplied, so its value comes
    ''' from the table itself.
    ''' </summary>
    Public Sub Gravar()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO cliente ")
        strSQL.Append(" ( ")
        strSQL.Append(" Data ")
        strSQL.Append(", Nome ")
        strSQL.Append(", Sexo ")
        strSQL.Append(", cpf_cnpj ")
        strSQL.Append(", endereco ")
        strSQL.Append(", bairro ")
        strSQL.Append(", cidade ")
        strSQL.Append(", estado ")
        strSQL.Append(", cep ")
        strSQL.Append(", site ")
        strSQL.Append(", email ")
        strSQL.Append(", telefone ")
        strSQL.Append(", fax ")
        strSQL.Append(", celular ")
        strSQL.Append(", tipo_pessoa ")
        strSQL.Append(", observacao ")
        strSQL.Append(", contato ")
        strSQL.Append(", ins_estadual ")
        strSQL.Append(", ins_municipal ")
        strSQL.Append(", ramoatividade ")
        strSQL.Append(", apelido ")
        strSQL.Append(", evento ")
        strSQL.Append(", credito ")
        strSQL.Append(", desconto ")
        strSQL.Append(", nascimento ")
        strSQL.Append(" ) ")

        ' The VALUES below must stay in the same order as the column list above, one for one,
        ' because the insert matches them by position.
        strSQL.Append(" VALUES ( ")

        ' The Date is turned into text with the current culture's format and is not passed through
        ' SqlTexto, so the database must accept that date format.
        strSQL.Append(" '" & _Data & "' ")
        strSQL.Append(", '" & SqlTexto(_nome) + "'")
        strSQL.Append(", '" & SqlTexto(_sexo) & "' ")
        strSQL.Append(", '" & SqlTexto(_cpf_cnpj) & "' ")
        strSQL.Append(", '" & SqlTexto(_endereco) & "' ")
        strSQL.Append(", '" & SqlTexto(_bairro) & "' ")
        strSQL.Append(", '" & SqlTexto(_cidade) & "' ")
        ' Only the first two characters of the state are kept, so "SAO PAULO" is stored as "SA".
        strSQL.Append(", '" & SqlTexto(Left(_estado, 2)) & "' ")
        strSQL.Append(", '" & SqlTexto(_cep) & "' ")
        strSQL.Append(", '" & SqlTexto(_site) & "' ")
        strSQL.Append(", '" & SqlTexto(_email) & "' ")
        strSQL.Append(", '" & SqlTexto(_telefone) & "' ")
        strSQL.Append(", '" & SqlTexto(_fax) & "' ")
        strSQL.Append(", '" & SqlTexto(_celular) & "' ")
        strSQL.Append(", '" & SqlTexto(_tipo_pessoa) & "' ")
        strSQL.Append(", '" & SqlTexto(_observacao) & "' ")
        strSQL.Append(", '" & SqlTexto(_contato) & "' ")
        ' ins_estadual receives _inscest and ins_municipal receives _inscmun, matching the column
        ' order above.
        strSQL.Append(", '" & SqlTexto(_inscest) & "' ")
        strSQL.Append(", '" & SqlTexto(_inscmun) & "' ")
        strSQL.Append(", '" & SqlTexto(_ramoatividade) & "' ")
        strSQL.Append(", '" & SqlTexto(_apelido) & "' ")
        strSQL.Append(", '" & SqlTexto(_evento) & "' ")
        strSQL.Append(", '" & SqlTexto(_Credito) & "' ")
        strSQL.Append(", '" & SqlTexto(_Desconto) & "' ")
        strSQL.Append(", '" & SqlTexto(_nascimento) & "' ")

        strSQL.Append(" ); ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub

    ''' <summary>
    ''' Quick insert of 24 columns (no nascimento): only Data, nome, cpf_cnpj, endereco, bairro,
    ''' cidade, cep, telefone, observacao and evento come from the instance, and every other column
    ''' receives the fixed literal shown.
    ''' </summary>
    Public Sub GraCliPed()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO cliente ")
        strSQL.Append(" ( ")
        strSQL.Append(" Data ")
        strSQL.Append(", Nome ")
        strSQL.Append(", Sexo ")
        strSQL.Append(", cpf_cnpj ")
        strSQL.Append(", endereco ")
        strSQL.Append(", bairro ")
        strSQL.Append(", cidade ")
        strSQL.Append(", estado ")
        strSQL.Append(", cep ")
        strSQL.Append(", site ")
        strSQL.Append(", email ")
        strSQL.Append(", telefone ")
        strSQL.Append(", fax ")
        strSQL.Append(", celular ")
        strSQL.Append(", tipo_pessoa ")
        strSQL.Append(", observacao ")
        strSQL.Append(", contato ")
        strSQL.Append(", ins_estadual ")
        strSQL.Append(", ins_municipal ")
        strSQL.Append(", ramoatividade ")
        strSQL.Append(", apelido ")
        strSQL.Append(", evento ")
        strSQL.Append(", credito ")
        strSQL.Append(", desconto ")
        strSQL.Append(" ) ")

        strSQL.Append(" VALUES ( ")

        strSQL.Append(" '" & _Data & "' ")
        strSQL.Append(", '" & SqlTexto(_nome) + "'")
        strSQL.Append(", ' ' ")
        strSQL.Append(", '" & SqlTexto(_cpf_cnpj) & "' ")
        strSQL.Append(", '" & SqlTexto(_endereco) & "' ")
        strSQL.Append(", '" & SqlTexto(_bairro) & "' ")
        strSQL.Append(", '" & SqlTexto(_cidade) & "' ")
        ' Fixed defaults: state 'SP', tipo_pessoa 'F', ramoatividade 'Outros' in mixed case (the
        ' RamoAtividade setter would upper-case it), and credito and desconto '0'.
        strSQL.Append(", 'SP' ")
        strSQL.Append(", '" & SqlTexto(_cep) & "' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", '" & SqlTexto(_telefone) & "' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", 'F' ")
        strSQL.Append(", '" & SqlTexto(_observacao) & "' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", 'Outros' ")
        strSQL.Append(", ' ' ")
        strSQL.Append(", '" & SqlTexto(_evento) & "' ")
        strSQL.Append(", '0' ")
        strSQL.Append(", '0' ")

        strSQL.Append(" ); ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub
    ''' <summary>
    ''' Rewrites 23 columns of the row whose cod_cli equals codigo; Data, tipo_pessoa and Historico
    ''' are left as they were, so every other field must be loaded before calling, or it is
    ''' overwritten with the current value, including ''.
    ''' </summary>
    Public Sub Alterar()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Cliente ")
        strSQL.Append(" SET ")
        strSQL.Append(" nome = '" & SqlTexto(_nome) & "' ")
        strSQL.Append(", Telefone = '" & SqlTexto(_telefone) & "' ")
        strSQL.Append(", endereco = '" & SqlTexto(_endereco) & "' ")
        strSQL.Append(", Bairro = '" & SqlTexto(_bairro) & "' ")
        strSQL.Append(", cidade = '" & SqlTexto(_cidade) & "' ")
        strSQL.Append(", cpf_cnpj = '" & SqlTexto(_cpf_cnpj) & "' ")
        strSQL.Append(", contato = '" & SqlTexto(_contato) & "' ")
        strSQL.Append(", ins_estadual = '" & SqlTexto(_inscest) & "' ")
        strSQL.Append(", ins_municipal = '" & SqlTexto(_inscmun) & "' ")
        strSQL.Append(", ramoatividade = '" & SqlTexto(_ramoatividade) & "' ")
        strSQL.Append(", observacao = '" & SqlTexto(_observacao) & "' ")
        strSQL.Append(", email = '" & SqlTexto(_email) & "' ")
        strSQL.Append(", site = '" & SqlTexto(_site) & "' ")
        strSQL.Append(", celular = '" & SqlTexto(_celular) & "' ")
        strSQL.Append(", fax = '" & SqlTexto(_fax) & "' ")
        strSQL.Append(", cep = '" & SqlTexto(_cep) & "' ")
        strSQL.Append(", sexo = '" & SqlTexto(_sexo) & "' ")
        strSQL.Append(", apelido = '" & SqlTexto(_apelido) & "' ")
        strSQL.Append(", evento = '" & SqlTexto(_evento) & "' ")
        strSQL.Append(", estado = '" & SqlTexto(Left(_estado, 2)) & "' ")
        strSQL.Append(", credito = '" & SqlTexto(_Credito) & "' ")
        strSQL.Append(", desconto = '" & SqlTexto(_Desconto) & "' ")
        strSQL.Append(", nascimento = '" & SqlTexto(_nascimento) & "' ")
        strSQL.Append(" WHERE ")
        ' _codigo is an Integer, so it needs no quoting; if codigo was never set it is 0 and the
        ' update targets cod_cli 0.
        strSQL.Append(" cod_cli = '" & _codigo & "' ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub
    ''' <summary>
    ''' Updates only the Historico column of the row chosen by codigo, so codigo and Historico must
    ''' both be set first.
    ''' </summary>
    Public Sub AtuHistorico()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Cliente ")
        strSQL.Append(" SET ")
        strSQL.Append(" Historico = '" & SqlTexto(_Historico) & "' ")

        strSQL.Append(" WHERE ")
        strSQL.Append(" cod_cli = '" & _codigo & "' ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub

    ''' <summary>
    ''' Updates the same fields GraCliPed fills, keyed by cpf_cnpj instead of cod_cli; every row
    ''' sharing that document is changed, and with cpf_cnpj '' all rows holding '' match.
    ''' </summary>
    Public Sub AltCliPed()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Cliente ")
        strSQL.Append(" SET ")
        strSQL.Append(" nome = '" & SqlTexto(_nome) & "' ")
        strSQL.Append(", Telefone = '" & SqlTexto(_telefone) & "' ")
        strSQL.Append(", endereco = '" & SqlTexto(_endereco) & "' ")
        strSQL.Append(", Bairro = '" & SqlTexto(_bairro) & "' ")
        strSQL.Append(", cidade = '" & SqlTexto(_cidade) & "' ")
        strSQL.Append(", observacao = '" & SqlTexto(_observacao) & "' ")
        strSQL.Append(", evento = '" & SqlTexto(_evento) & "' ")
        strSQL.Append(", cep = '" & SqlTexto(_cep) & "' ")
        strSQL.Append(" WHERE ")
        strSQL.Append(" cpf_cnpj = '" & SqlTexto(_cpf_cnpj) & "' ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub

    ''' <summary>
    ''' Subtracts Credito from the stored credito of every client whose cpf_cnpj matches.
    ''' </summary>
    Public Sub BaixaCred()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE cliente ")
        strSQL.Append(" SET ")
        ' The amount is sent as quoted text and relies on the database converting it to credito's
        ' type; with credito 100 and Credito "30", the row ends with 70.
        strSQL.Append(" credito = credito - '" & SqlTexto(_Credito) & "' ")
        strSQL.Append(" WHERE ")
        strSQL.Append(" cpf_cnpj = '" & SqlTexto(_cpf_cnpj) & "' ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub


    ''' <summary>
    ''' The argument is ignored; every client row is returned ordered by name, and the caller must
    ''' read and close the SqlDataReader.
    ''' </summary>
    Public Function ListarClientes(ByVal nome As String) As System.Data.SqlClient.SqlDataReader



        Dim strSQL As String = _
        "select * from Cliente order by nome"

        Dim lObjBanco As New ClConBanco
        ListarClientes = lObjBanco.RetornaDataReader(strSQL)

    End Function

    ''' <summary>
    ''' Looks up one client by cod_cli, using the trimmed argument as the code.
    ''' </summary>
    Public Function ListarUsuario(ByVal nome As String) As System.Data.SqlClient.SqlDataReader


        Dim strSQL As String = _
        "select * from Cliente where cod_cli = '" & SqlTexto(Trim(nome)) & "'"

        Dim lObjBanco As New ClConBanco
        ListarUsuario = lObjBanco.RetornaDataReader(strSQL)

    End Function
    ''' <summary>
    ''' Sorting by cod_cli descending puts the highest code first, so the first Read gives the most
    ''' recent code under that ordering; the argument is ignored.
    ''' </summary>
    Public Function UltimoRegistro(ByVal nome As String) As System.Data.SqlClient.SqlDataReader


        Dim strSQL As String = _
         "select cod_cli,nome from cliente order by cod_cli desc"


        Dim lObjBanco As New ClConBanco
        UltimoRegistro = lObjBanco.RetornaDataReader(strSQL)

    End Function
    ''' <summary>
    ''' Fetches credito together with contact columns for the client whose cpf_cnpj equals the
    ''' trimmed argument; duplicates on cpf_cnpj yield several rows.
    ''' </summary>
    Public Function TotalCredito(ByVal nome As String) As System.Data.SqlClient.SqlDataReader


        Dim strSQL As String = _
         "select credito,nome,cod_cli,endereco,bairro,cep,telefone, contato, celular,email from cliente where cpf_cnpj = '" & SqlTexto(Trim(nome)) & "'"

        Dim lObjBanco As New ClConBanco
        TotalCredito = lObjBanco.RetornaDataReader(strSQL)

    End Function

    ''' <summary>
    ''' Returns every column of the clients whose cpf_cnpj equals the trimmed argument; this is the
    ''' lookup counterpart of AltCliPed and BaixaCred.
    ''' </summary>
    Public Function PesqCliente(ByVal nome As String) As System.Data.SqlClient.SqlDataReader


        Dim strSQL As String = _
         "select * from cliente where cpf_cnpj = '" & SqlTexto(Trim(nome)) & "'"

        Dim lObjBanco As New ClConBanco
        PesqCliente = lObjBanco.RetornaDataReader(strSQL)

    End Function

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal by doubling each quote, so "AB'C"
    ''' becomes "AB''C"; Nothing is returned unchanged and becomes empty text when concatenated.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Quotes a possibly dotted column name part by part: " cliente.nome " becomes
    ''' "[cliente].[nome]", and a "]" inside a part is doubled so the bracket cannot close early.
    ''' </summary>
    Private Shared Function SqlColuna(ByVal nome As String) As String
        Dim partes() As String = Trim(nome).Split("."c)
        For i As Integer = 0 To partes.Length - 1
            partes(i) = "[" & Trim(partes(i)).Replace("]", "]]") & "]"
        Next
        Return String.Join(".", partes)
    End Function

End Class
