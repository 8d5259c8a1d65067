Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Orders (Pedido) and their items (Det_Pedido), the order payments (Caixa), the company row
''' (Empresa), the NF-e data kept on the order, and the partial wipe Login offers. Values arrive
''' as text in the forms' formats (amounts dot-decimal, dates dd/MM/yyyy) and go to the database
''' as numbers and dates.
''' </summary>
Public Class ClnVendas

    ''' <summary>
    ''' Order number as text. Every method that reads it from here parses it with Inteiro, so a
    ''' blank value means order 0.
    ''' </summary>
    Private _NumPedido As String
    ''' <summary>
    ''' Parsed with DataBR, day first, by Gravar, Alterar and GravarCaixa. A blank value makes them
    ''' throw before any SQL runs.
    ''' </summary>
    Private _Data As String
    Private _Estatus As String
    ''' <summary>
    ''' Written as text to Pedido.controle by Gravar and to Caixa.controle by GravarCaixa. Alterar
    ''' leaves the stored value alone.
    ''' </summary>
    Private _Controle As String
    Private _valor As String
    ''' <summary>
    ''' Cod_Usu and cod_cli are parsed by Inteiro in Gravar, so " 7" is stored as 7 and a blank
    ''' value as 0.
    ''' </summary>
    Private _Cod_Usu As String
    Private _cod_cli As String
    Private _Nome As String
    Private _Endereco As String
    Private _Bairro As String
    Private _Cidade As String
    Private _CEP As String
    Private _Telefone As String
    Private _Cpf_cnpj As String
    Private _EnderecoEnt As String
    Private _BairroEnt As String
    Private _CEPEnt As String
    Private _DataEnt As String
    Private _Cond_Ped As String
    Private _TipoPedido As String
    ''' <summary>
    ''' Evento, Contrato and CondPgto start as Nothing. Alterar adds their columns only once the
    ''' caller has set them, while Gravar always passes them.
    ''' </summary>
    Private _Evento As String
    Private _Contrato As String
    Private _DescontoP As String
    Private _DescontoV As String
    ''' <summary>
    ''' Shared field: it is the order note in Gravar and Alterar and the item note in GravarItem.
    ''' </summary>
    Private _Observacao As String
    Private _Objetivo As String
    Private _Disponivel As String
    ''' <summary>
    ''' An "I" here marks a printed coupon, and only those rows are summed by SomaCupomSAT.
    ''' </summary>
    Private _Impresso As String
    Private _RegistroPed As String
    Private _CondPgto As String
    ''' <summary>
    ''' Parsed with Inteiro wherever it is used, whether as an item key or as the NF-e number.
    ''' </summary>
    Private _Sequencia As String
    ''' <summary>
    ''' Parsed by Inteiro in GravarItem, so the product code must be a whole number or blank (blank
    ''' gives 0).
    ''' </summary>
    Private _CodPro As String
    Private _qtd_prod As String
    Private _qtd_entr As String
    Private _ValorUni As String
    Private _qtd_fator1 As String
    Private _qtd_fator2 As String
    Private _ICM As String
    Private _Ipi As String
    Private _Iss As String
    Private _formapgto As String
    ''' <summary>
    ''' Amount credited. TotalPago sums this column per order.
    ''' </summary>
    Private _ValorCred As String
    ''' <summary>
    ''' Cash out, stored beside valorcred. TotalPago does not subtract it.
    ''' </summary>
    Private _valorSaida As String
    Private _Usuario As String
    Private _Descricao As String
    Private _TpLan As String
    Private _Lanc As String
    ''' <summary>
    ''' Goes to Caixa.codigo through Inteiro, so a blank value gives 0.
    ''' </summary>
    Private _Codigo As String
    Private _Troco As String
    ''' <summary>
    ''' Stored as the text given in Caixa.hora and never parsed here.
    ''' </summary>
    Private _Hora As String
    Private _NNFe As String
    Private _Ano As String
    Private _Mes As String
    ''' <summary>
    ''' Filters of LEntrega: Motorista is compared as text, and Ordem is parsed by Inteiro.
    ''' </summary>
    Private _Motorista As String
    Private _Ordem As String
    ''' <summary>
    ''' Razao through EnderecoIP hold the company row for AtuDadosEmpresa. Each one goes through
    ''' ClConBanco.Texto, the tax rates ICMS, PIS and COFINS included.
    ''' </summary>
    Private _Razao As String
    Private _CNPJ As String
    Private _ModImpressora As String
    Private _NomImpressora As String
    Private _InsE As String
    Private _Email As String
    Private _PortaEmail As String
    Private _ServidorSMTP As String
    Private _SenhaEmail As String
    Private _CodigoAtiv As String
    Private _CodigoVinc As String
    Private _ICMS As String
    Private _PIS As String
    Private _COFINS As String
    Private _LayoutSat As String
    Private _Unidade As String
    Private _EnderecoIP As String

    ''' <summary>
    ''' Order number (Pedido.numPedido).
    ''' </summary>
    Public Property NumPedido() As String
        Get
            Return _NumPedido
        End Get
        Set(ByVal value As String)
            _NumPedido = value
        End Set
    End Property

    ''' <summary>
    ''' Order or payment date, dd/MM/yyyy; for LstStatusPedido the last day listed.
    ''' </summary>
    Public Property Data() As String
        Get
            Return _Data
        End Get
        Set(ByVal value As String)
            _Data = value
        End Set
    End Property

    ''' <summary>
    ''' Order status ("O" quote, "P" paid, "C" cancelled), item status (" ", "E" on hold), or
    ''' the delivery status LEntrega lists.
    ''' </summary>
    Public Property Estatus() As String
        Get
            Return _Estatus
        End Get
        Set(ByVal value As String)
            _Estatus = value
        End Set
    End Property

    Public Property Controle() As String
        Get
            Return _Controle
        End Get
        Set(ByVal value As String)
            _Controle = value
        End Set
    End Property

    ''' <summary>
    ''' Order total, dot-decimal text.
    ''' </summary>
    Public Property valor() As String
        Get
            Return _valor
        End Get
        Set(ByVal value As String)
            _valor = value
        End Set
    End Property

    Public Property Cod_Usu() As String
        Get
            Return _Cod_Usu
        End Get
        Set(ByVal value As String)
            _Cod_Usu = value
        End Set
    End Property

    Public Property cod_cli() As String
        Get
            Return _cod_cli
        End Get
        Set(ByVal value As String)
            _cod_cli = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Public Property Endereco() As String
        Get
            Return _Endereco
        End Get
        Set(ByVal value As String)
            _Endereco = value
        End Set
    End Property

    Public Property Bairro() As String
        Get
            Return _Bairro
        End Get
        Set(ByVal value As String)
            _Bairro = value
        End Set
    End Property

    Public Property Cidade() As String
        Get
            Return _Cidade
        End Get
        Set(ByVal value As String)
            _Cidade = value
        End Set
    End Property

    Public Property CEP() As String
        Get
            Return _CEP
        End Get
        Set(ByVal value As String)
            _CEP = value
        End Set
    End Property

    Public Property Telefone() As String
        Get
            Return _Telefone
        End Get
        Set(ByVal value As String)
            _Telefone = value
        End Set
    End Property

    Public Property Cpf_cnpj() As String
        Get
            Return _Cpf_cnpj
        End Get
        Set(ByVal value As String)
            _Cpf_cnpj = value
        End Set
    End Property

    Public Property EnderecoEnt() As String
        Get
            Return _EnderecoEnt
        End Get
        Set(ByVal value As String)
            _EnderecoEnt = value
        End Set
    End Property

    Public Property BairroEnt() As String
        Get
            Return _BairroEnt
        End Get
        Set(ByVal value As String)
            _BairroEnt = value
        End Set
    End Property

    Public Property CEPEnt() As String
        Get
            Return _CEPEnt
        End Get
        Set(ByVal value As String)
            _CEPEnt = value
        End Set
    End Property

    ''' <summary>
    ''' Delivery date, dd/MM/yyyy.
    ''' </summary>
    Public Property DataEnt() As String
        Get
            Return _DataEnt
        End Get
        Set(ByVal value As String)
            _DataEnt = value
        End Set
    End Property

    ''' <summary>
    ''' Written as text by both Gravar and Alterar.
    ''' </summary>
    Public Property Cond_Ped() As String
        Get
            Return _Cond_Ped
        End Get
        Set(ByVal value As String)
            _Cond_Ped = value
        End Set
    End Property

    ''' <summary>
    ''' Order type ("N"); for AtunNFePedido the first letter of the NF-e nature.
    ''' </summary>
    Public Property TipoPedido() As String
        Get
            Return _TipoPedido
        End Get
        Set(ByVal value As String)
            _TipoPedido = value
        End Set
    End Property

    Public Property Evento() As String
        Get
            Return _Evento
        End Get
        Set(ByVal value As String)
            _Evento = value
        End Set
    End Property

    Public Property Contrato() As String
        Get
            Return _Contrato
        End Get
        Set(ByVal value As String)
            _Contrato = value
        End Set
    End Property

    ''' <summary>
    ''' Order discount in percent (item discount percent for GravarItem).
    ''' </summary>
    Public Property DescontoP() As String
        Get
            Return _DescontoP
        End Get
        Set(ByVal value As String)
            _DescontoP = value
        End Set
    End Property

    ''' <summary>
    ''' Order discount value, or the item discount per unit.
    ''' </summary>
    Public Property DescontoV() As String
        Get
            Return _DescontoV
        End Get
        Set(ByVal value As String)
            _DescontoV = value
        End Set
    End Property

    Public Property Observacao() As String
        Get
            Return _Observacao
        End Get
        Set(ByVal value As String)
            _Observacao = value
        End Set
    End Property

    Public Property Objetivo() As String
        Get
            Return _Objetivo
        End Get
        Set(ByVal value As String)
            _Objetivo = value
        End Set
    End Property

    Public Property Disponivel() As String
        Get
            Return _Disponivel
        End Get
        Set(ByVal value As String)
            _Disponivel = value
        End Set
    End Property

    Public Property Impresso() As String
        Get
            Return _Impresso
        End Get
        Set(ByVal value As String)
            _Impresso = value
        End Set
    End Property

    ''' <summary>
    ''' When the order was created (Date.Now as text).
    ''' </summary>
    Public Property RegistroPed() As String
        Get
            Return _RegistroPed
        End Get
        Set(ByVal value As String)
            _RegistroPed = value
        End Set
    End Property

    ''' <summary>
    ''' Payment terms shown on the order (column condicao).
    ''' </summary>
    Public Property CondPgto() As String
        Get
            Return _CondPgto
        End Get
        Set(ByVal value As String)
            _CondPgto = value
        End Set
    End Property

    ''' <summary>
    ''' Item sequence (Det_Pedido.sequencia); for AtunNFePedido the NF-e number.
    ''' </summary>
    Public Property Sequencia() As String
        Get
            Return _Sequencia
        End Get
        Set(ByVal value As String)
            _Sequencia = value
        End Set
    End Property

    Public Property CodPro() As String
        Get
            Return _CodPro
        End Get
        Set(ByVal value As String)
            _CodPro = value
        End Set
    End Property

    ''' <summary>
    ''' Item quantity, dot-decimal text.
    ''' </summary>
    Public Property qtd_prod() As String
        Get
            Return _qtd_prod
        End Get
        Set(ByVal value As String)
            _qtd_prod = value
        End Set
    End Property

    ''' <summary>
    ''' Item quantity delivered, dot-decimal text.
    ''' </summary>
    Public Property qtd_entr() As String
        Get
            Return _qtd_entr
        End Get
        Set(ByVal value As String)
            _qtd_entr = value
        End Set
    End Property

    ''' <summary>
    ''' Unit price as dot-decimal text, stored in Det_Pedido.valor. ListaItens and TotalPedido
    ''' multiply it by qtd after taking off descontov.
    ''' </summary>
    Public Property ValorUni() As String
        Get
            Return _ValorUni
        End Get
        Set(ByVal value As String)
            _ValorUni = value
        End Set
    End Property

    ''' <summary>
    ''' Both factors are stored by GravarItem and AltDetPed through ClConBanco.Numero. No total in
    ''' this class uses them.
    ''' </summary>
    Public Property qtd_fator1() As String
        Get
            Return _qtd_fator1
        End Get
        Set(ByVal value As String)
            _qtd_fator1 = value
        End Set
    End Property

    Public Property qtd_fator2() As String
        Get
            Return _qtd_fator2
        End Get
        Set(ByVal value As String)
            _qtd_fator2 = value
        End Set
    End Property

    ''' <summary>
    ''' Item rates stored by GravarItem through ClConBanco.Numero. ListaItens hands icm and ipi
    ''' back.
    ''' </summary>
    Public Property ICM() As String
        Get
            Return _ICM
        End Get
        Set(ByVal value As String)
            _ICM = value
        End Set
    End Property

    Public Property Ipi() As String
        Get
            Return _Ipi
        End Get
        Set(ByVal value As String)
            _Ipi = value
        End Set
    End Property

    Public Property Iss() As String
        Get
            Return _Iss
        End Get
        Set(ByVal value As String)
            _Iss = value
        End Set
    End Property

    ''' <summary>
    ''' Payment form code: the first 2 characters of the payment combo ("1 ", "12").
    ''' </summary>
    Public Property formapgto() As String
        Get
            Return _formapgto
        End Get
        Set(ByVal value As String)
            _formapgto = value
        End Set
    End Property

    Public Property ValorCred() As String
        Get
            Return _ValorCred
        End Get
        Set(ByVal value As String)
            _ValorCred = value
        End Set
    End Property

    Public Property valorSaida() As String
        Get
            Return _valorSaida
        End Get
        Set(ByVal value As String)
            _valorSaida = value
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal value As String)
            _Descricao = value
        End Set
    End Property

    ''' <summary>
    ''' TpLan and Lanc are stored as text in Caixa. ListaCaixa does not select them.
    ''' </summary>
    Public Property TpLan() As String
        Get
            Return _TpLan
        End Get
        Set(ByVal value As String)
            _TpLan = value
        End Set
    End Property

    Public Property Lanc() As String
        Get
            Return _Lanc
        End Get
        Set(ByVal value As String)
            _Lanc = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    ''' <summary>
    ''' Change given, stored in Caixa.troco. TotalPago does not take it off.
    ''' </summary>
    Public Property Troco() As String
        Get
            Return _Troco
        End Get
        Set(ByVal value As String)
            _Troco = value
        End Set
    End Property

    Public Property Hora() As String
        Get
            Return _Hora
        End Get
        Set(ByVal value As String)
            _Hora = value
        End Set
    End Property

    ''' <summary>
    ''' "NFe" and the 44-digit key.
    ''' </summary>
    Public Property NNFe() As String
        Get
            Return _NNFe
        End Get
        Set(ByVal value As String)
            _NNFe = value
        End Set
    End Property

    ''' <summary>
    ''' Four-digit year for ListaNFes and SomaCupomSAT.
    ''' </summary>
    Public Property Ano() As String
        Get
            Return _Ano
        End Get
        Set(ByVal value As String)
            _Ano = value
        End Set
    End Property

    ''' <summary>
    ''' Two-digit month for SomaCupomSAT.
    ''' </summary>
    Public Property Mes() As String
        Get
            Return _Mes
        End Get
        Set(ByVal value As String)
            _Mes = value
        End Set
    End Property

    Public Property Motorista() As String
        Get
            Return _Motorista
        End Get
        Set(ByVal value As String)
            _Motorista = value
        End Set
    End Property

    Public Property Ordem() As String
        Get
            Return _Ordem
        End Get
        Set(ByVal value As String)
            _Ordem = value
        End Set
    End Property

    Public Property Razao() As String
        Get
            Return _Razao
        End Get
        Set(ByVal value As String)
            _Razao = value
        End Set
    End Property

    Public Property CNPJ() As String
        Get
            Return _CNPJ
        End Get
        Set(ByVal value As String)
            _CNPJ = value
        End Set
    End Property

    Public Property ModImpressora() As String
        Get
            Return _ModImpressora
        End Get
        Set(ByVal value As String)
            _ModImpressora = value
        End Set
    End Property

    Public Property NomImpressora() As String
        Get
            Return _NomImpressora
        End Get
        Set(ByVal value As String)
            _NomImpressora = value
        End Set
    End Property

    Public Property InsE() As String
        Get
            Return _InsE
        End Get
        Set(ByVal value As String)
            _InsE = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    Public Property PortaEmail() As String
        Get
            Return _PortaEmail
        End Get
        Set(ByVal value As String)
            _PortaEmail = value
        End Set
    End Property

    Public Property ServidorSMTP() As String
        Get
            Return _ServidorSMTP
        End Get
        Set(ByVal value As String)
            _ServidorSMTP = value
        End Set
    End Property

    ''' <summary>
    ''' Already Login.Crypt text.
    ''' </summary>
    Public Property SenhaEmail() As String
        Get
            Return _SenhaEmail
        End Get
        Set(ByVal value As String)
            _SenhaEmail = value
        End Set
    End Property

    Public Property CodigoAtiv() As String
        Get
            Return _CodigoAtiv
        End Get
        Set(ByVal value As String)
            _CodigoAtiv = value
        End Set
    End Property

    Public Property CodigoVinc() As String
        Get
            Return _CodigoVinc
        End Get
        Set(ByVal value As String)
            _CodigoVinc = value
        End Set
    End Property

    Public Property ICMS() As String
        Get
            Return _ICMS
        End Get
        Set(ByVal value As String)
            _ICMS = value
        End Set
    End Property

    Public Property PIS() As String
        Get
            Return _PIS
        End Get
        Set(ByVal value As String)
            _PIS = value
        End Set
    End Property

    Public Property COFINS() As String
        Get
            Return _COFINS
        End Get
        Set(ByVal value As String)
            _COFINS = value
        End Set
    End Property

    Public Property LayoutSat() As String
        Get
            Return _LayoutSat
        End Get
        Set(ByVal value As String)
            _LayoutSat = value
        End Set
    End Property

    Public Property Unidade() As String
        Get
            Return _Unidade
        End Get
        Set(ByVal value As String)
            _Unidade = value
        End Set
    End Property

    Public Property EnderecoIP() As String
        Get
            Return _EnderecoIP
        End Get
        Set(ByVal value As String)
            _EnderecoIP = value
        End Set
    End Property

    '-------------------------------------------------------------------- Empresa

    ''' <summary>
    ''' The company row. The argument is not used.
    ''' </summary>
    Public Function VerifiEmp(ByVal x As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT * FROM Empresa ")

        Dim lObjBanco As New ClConBanco
        ' No parameters. SELECT * returns every Empresa column in table order, and an empty
        ' Empresa gives no row.
        VerifiEmp = lObjBanco.RetornaDataReader(strSQL.ToString)

    End Function

    ''' <summary>
    ''' Saves what Conf edits on the single company row.
    ''' </summary>
    Public Sub AtuDadosEmpresa()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Empresa SET ")
        ' There is no WHERE, so the statement rewrites every row of Empresa and relies on the
        ' table holding only the company row. numnfe is not in the list and keeps its count.
        strSQL.Append(" Nome = @nome, Endereco = @endereco, cnpj = @cnpj, Razao = @razao, Telefone = @telefone")
        strSQL.Append(", ModImpressora = @modimpressora, NomImpressora = @nomimpressora, IE = @ie")
        strSQL.Append(", Email = @email, PortaEmail = @portaemail, ServidorSMTP = @servidorsmtp")
        strSQL.Append(", SenhaEmail = @senhaemail, CodigoAtivSAT = @codigoativ, ChaveVincula = @codigovinc")
        strSQL.Append(", icms = @icms, pis = @pis, cofins = @cofins, layoutsat = @layoutsat")
        strSQL.Append(", unidade = @unidade, enderecoIP = @enderecoip")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@nome", ClConBanco.Texto(_Nome)), ClConBanco.Par("@endereco", ClConBanco.Texto(_Endereco)), ClConBanco.Par("@cnpj", ClConBanco.Texto(_CNPJ)), _
            ClConBanco.Par("@razao", ClConBanco.Texto(_Razao)), ClConBanco.Par("@telefone", ClConBanco.Texto(_Telefone)), _
            ClConBanco.Par("@modimpressora", ClConBanco.Texto(_ModImpressora)), ClConBanco.Par("@nomimpressora", ClConBanco.Texto(_NomImpressora)), _
            ClConBanco.Par("@ie", ClConBanco.Texto(_InsE)), ClConBanco.Par("@email", ClConBanco.Texto(_Email)), ClConBanco.Par("@portaemail", ClConBanco.Texto(_PortaEmail)), _
            ClConBanco.Par("@servidorsmtp", ClConBanco.Texto(_ServidorSMTP)), ClConBanco.Par("@senhaemail", ClConBanco.Texto(_SenhaEmail)), _
            ClConBanco.Par("@codigoativ", ClConBanco.Texto(_CodigoAtiv)), ClConBanco.Par("@codigovinc", ClConBanco.Texto(_CodigoVinc)), _
            ClConBanco.Par("@icms", ClConBanco.Texto(_ICMS)), ClConBanco.Par("@pis", ClConBanco.Texto(_PIS)), ClConBanco.Par("@cofins", ClConBanco.Texto(_COFINS)), _
            ClConBanco.Par("@layoutsat", ClConBanco.Texto(_LayoutSat)), _
            ClConBanco.Par("@unidade", ClConBanco.Texto(_Unidade)), ClConBanco.Par("@enderecoip", ClConBanco.Texto(_EnderecoIP)))

    End Sub

    ''' <summary>
    ''' Moves the company's last NF-e number on by one. The argument is not used.
    ''' </summary>
    Public Sub AtuNumeracaoNfe(ByVal x As String)

        Dim strSQL As New StringBuilder
        ' SQL Server adds one to the stored value, so the number is never read and written back by
        ' the program. Like AtuDadosEmpresa, it has no WHERE.
        strSQL.Append(" UPDATE Empresa SET numnfe = numnfe + 1 ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString)

    End Sub

    ''' <summary>
    ''' Contract status of the company on the licence server (Login points wcxbanco there first).
    ''' The Contratos table lives only on that server.
    ''' </summary>
    Public Function VerifiSTEmpresa(ByVal cnpj As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT STCont, STFin, Atualizacao FROM Contratos WHERE cnpj = @cnpj")

        Dim lObjBanco As New ClConBanco
        ' cnpj is compared as the exact text ClConBanco.Texto produces, so its formatting has to
        ' match the server's. An unknown cnpj gives no row.
        VerifiSTEmpresa = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@cnpj", ClConBanco.Texto(cnpj)))

    End Function

    ''' <summary>
    ''' Records on the licence server when the company last logged in.
    ''' </summary>
    Public Sub AtunContrato(ByVal cnpj As String)

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Contratos SET UltimoAcesso = @agora WHERE cnpj = @cnpj")

        Dim lObjBanco As New ClConBanco
        ' @agora comes from this machine's clock (Date.Now), not from the server's.
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@agora", Date.Now), ClConBanco.Par("@cnpj", ClConBanco.Texto(cnpj)))

    End Sub

    '-------------------------------------------------------------------- Pedido

    ''' <summary>
    ''' Inserts a new order from every header property. numPedido is an identity; read it back
    ''' with UltimoRegistro.
    ''' </summary>
    Public Sub Gravar()

        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Pedido ")
        ' estatus, controle, the discounts, objetivo and impresso are written here but not by
        ' Alterar. Afterwards, status changes only through the status methods below and discounts
        ' through DescPedido.
        strSQL.Append(" (data, estatus, controle, valor, cod_usu, cod_cli, nome, endereco, bairro, cidade, cep")
        strSQL.Append(", telefone, cpf_cnpj, enderecoent, bairroent, cepent, dataentrega, cond_ped, tipopedido")
        strSQL.Append(", evento, contrato, descontoper, descontoval, observacao, objetivo, disponivel, impresso")
        strSQL.Append(", registroped, condicao) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@data, @estatus, @controle, @valor, @cod_usu, @cod_cli, @nome, @endereco, @bairro, @cidade, @cep")
        strSQL.Append(", @telefone, @cpf_cnpj, @enderecoent, @bairroent, @cepent, @dataentrega, @cond_ped, @tipopedido")
        strSQL.Append(", @evento, @contrato, @descontoper, @descontoval, @observacao, @objetivo, @disponivel, @impresso")
        strSQL.Append(", @registroped, @condicao) ")

        Dim lObjBanco As New ClConBanco
        ' Dates go through DataBR and codes through Inteiro before anything reaches SQL Server. A
        ' blank Data, DataEnt or RegistroPed throws FormatException before the insert runs, while
        ' a blank cod_cli or cod_usu becomes 0. RegistroPed keeps its time of day.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@data", DataBR(_Data)), ClConBanco.Par("@estatus", ClConBanco.Texto(_Estatus)), ClConBanco.Par("@controle", ClConBanco.Texto(_Controle)), _
            ClConBanco.Par("@valor", ClConBanco.Numero(_valor)), ClConBanco.Par("@cod_usu", Inteiro(_Cod_Usu)), ClConBanco.Par("@cod_cli", Inteiro(_cod_cli)), _
            ClConBanco.Par("@nome", ClConBanco.Texto(_Nome)), ClConBanco.Par("@endereco", ClConBanco.Texto(_Endereco)), ClConBanco.Par("@bairro", ClConBanco.Texto(_Bairro)), _
            ClConBanco.Par("@cidade", ClConBanco.Texto(_Cidade)), ClConBanco.Par("@cep", ClConBanco.Texto(_CEP)), ClConBanco.Par("@telefone", ClConBanco.Texto(_Telefone)), _
            ClConBanco.Par("@cpf_cnpj", ClConBanco.Texto(_Cpf_cnpj)), ClConBanco.Par("@enderecoent", ClConBanco.Texto(_EnderecoEnt)), _
            ClConBanco.Par("@bairroent", ClConBanco.Texto(_BairroEnt)), ClConBanco.Par("@cepent", ClConBanco.Texto(_CEPEnt)), _
            ClConBanco.Par("@dataentrega", DataBR(_DataEnt)), ClConBanco.Par("@cond_ped", ClConBanco.Texto(_Cond_Ped)), _
            ClConBanco.Par("@tipopedido", ClConBanco.Texto(_TipoPedido)), ClConBanco.Par("@evento", ClConBanco.Texto(_Evento)), _
            ClConBanco.Par("@contrato", ClConBanco.Texto(_Contrato)), ClConBanco.Par("@descontoper", ClConBanco.Numero(_DescontoP)), _
            ClConBanco.Par("@descontoval", ClConBanco.Numero(_DescontoV)), ClConBanco.Par("@observacao", ClConBanco.Texto(_Observacao)), _
            ClConBanco.Par("@objetivo", ClConBanco.Texto(_Objetivo)), ClConBanco.Par("@disponivel", ClConBanco.Texto(_Disponivel)), _
            ClConBanco.Par("@impresso", ClConBanco.Texto(_Impresso)), ClConBanco.Par("@registroped", DataBR(_RegistroPed)), _
            ClConBanco.Par("@condicao", ClConBanco.Texto(_CondPgto)))

    End Sub

    ''' <summary>
    ''' Rewrites the order header NumPedido. Evento, Contrato and CondPgto are written only when
    ''' the caller set them; status, discounts and the lock are left alone.
    ''' </summary>
    Public Sub Alterar()

        ' The parameters are gathered in a list because the SET list grows at run time with the
        ' optional columns.
        Dim parametros As New List(Of SqlParameter)
        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Pedido SET ")
        ' The fixed columns are always written, so every property in this list must hold the
        ' order's current value before the call. Otherwise its column is overwritten with whatever
        ' the property holds.
        strSQL.Append(" valor = @valor, nome = @nome, endereco = @endereco, bairro = @bairro, cidade = @cidade")
        strSQL.Append(", telefone = @telefone, cpf_cnpj = @cpf_cnpj, enderecoent = @enderecoent")
        strSQL.Append(", bairroent = @bairroent, cep = @cep, cepent = @cepent, dataentrega = @dataentrega")
        strSQL.Append(", data = @data, cond_ped = @cond_ped, tipopedido = @tipopedido")
        strSQL.Append(", observacao = @observacao, disponivel = @disponivel")
        parametros.Add(ClConBanco.Par("@valor", ClConBanco.Numero(_valor)))
        parametros.Add(ClConBanco.Par("@nome", ClConBanco.Texto(_Nome)))
        parametros.Add(ClConBanco.Par("@endereco", ClConBanco.Texto(_Endereco)))
        parametros.Add(ClConBanco.Par("@bairro", ClConBanco.Texto(_Bairro)))
        parametros.Add(ClConBanco.Par("@cidade", ClConBanco.Texto(_Cidade)))
        parametros.Add(ClConBanco.Par("@telefone", ClConBanco.Texto(_Telefone)))
        parametros.Add(ClConBanco.Par("@cpf_cnpj", ClConBanco.Texto(_Cpf_cnpj)))
        parametros.Add(ClConBanco.Par("@enderecoent", ClConBanco.Texto(_EnderecoEnt)))
        parametros.Add(ClConBanco.Par("@bairroent", ClConBanco.Texto(_BairroEnt)))
        parametros.Add(ClConBanco.Par("@cep", ClConBanco.Texto(_CEP)))
        parametros.Add(ClConBanco.Par("@cepent", ClConBanco.Texto(_CEPEnt)))
        parametros.Add(ClConBanco.Par("@dataentrega", DataBR(_DataEnt)))
        parametros.Add(ClConBanco.Par("@data", DataBR(_Data)))
        parametros.Add(ClConBanco.Par("@cond_ped", ClConBanco.Texto(_Cond_Ped)))
        parametros.Add(ClConBanco.Par("@tipopedido", ClConBanco.Texto(_TipoPedido)))
        parametros.Add(ClConBanco.Par("@observacao", ClConBanco.Texto(_Observacao)))
        parametros.Add(ClConBanco.Par("@disponivel", ClConBanco.Texto(_Disponivel)))
        ' Nothing leaves the stored evento alone. An empty string is not Nothing, so it writes an
        ' empty evento. Unlike the fixed columns, the value is passed as it is, without
        ' ClConBanco.Texto.
        If _Evento IsNot Nothing Then
            strSQL.Append(", evento = @evento")
            parametros.Add(ClConBanco.Par("@evento", _Evento))
        End If
        ' Same rule as evento: only Nothing skips the column.
        If _Contrato IsNot Nothing Then
            strSQL.Append(", contrato = @contrato")
            parametros.Add(ClConBanco.Par("@contrato", _Contrato))
        End If
        ' Same rule again, for the condicao column.
        If _CondPgto IsNot Nothing Then
            strSQL.Append(", condicao = @condicao")
            parametros.Add(ClConBanco.Par("@condicao", _CondPgto))
        End If
        ' The WHERE must follow every optional SET above, which is why it is appended only now.
        strSQL.Append(" WHERE numPedido = @numpedido")
        ' A blank NumPedido becomes 0 through Inteiro and matches no order.
        parametros.Add(ClConBanco.Par("@numpedido", Inteiro(_NumPedido)))

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, parametros.ToArray)

    End Sub

    ''' <summary>
    ''' The first row read holds the highest order number. The argument is not used.
    ''' </summary>
    Public Function UltimoRegistro(ByVal x As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' Returns the table's highest numPedido. Read straight after Gravar, that is the order
        ' just created, since numPedido is an identity.
        strSQL.Append(" SELECT TOP 1 numPedido AS numpedido FROM Pedido ORDER BY numPedido DESC")

        Dim lObjBanco As New ClConBanco
        UltimoRegistro = lObjBanco.RetornaDataReader(strSQL.ToString)

    End Function

    ''' <summary>
    ''' The order row, with the customer's email, contato and celular (matched on cpf_cnpj) that
    ''' Pedido reads from the same reader. NFe stays NULL until an NF-e is issued: Cupom treats
    ''' NULL as "free to issue".
    ''' </summary>
    Public Function PesquisaVenda(ByVal numPedido As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' Columns are named one by one, so the reader's positions follow this list. RegistroPed is
        ' the only alias among the Pedido columns.
        strSQL.Append(" SELECT Pedido.numPedido, Pedido.data, Pedido.estatus, Pedido.controle, Pedido.valor")
        strSQL.Append(", Pedido.cod_usu, Pedido.cod_cli, Pedido.nome, Pedido.endereco, Pedido.bairro, Pedido.cidade")
        strSQL.Append(", Pedido.cep, Pedido.telefone, Pedido.cpf_cnpj, Pedido.enderecoent, Pedido.bairroent")
        strSQL.Append(", Pedido.cepent, Pedido.dataentrega, Pedido.cond_ped, Pedido.tipopedido, Pedido.evento")
        strSQL.Append(", Pedido.contrato, Pedido.objetivo, Pedido.descontoper, Pedido.descontoval, Pedido.observacao")
        strSQL.Append(", Pedido.disponivel, Pedido.impresso, Pedido.registroped AS RegistroPed, Pedido.condicao")
        ' NFe, TNFe, SeqNFe and DtNFe are the values AtunNFePedido writes.
        strSQL.Append(", Pedido.PedidoAbre, Pedido.NFe, Pedido.TNFe, Pedido.SeqNFe, Pedido.DtNFe")
        strSQL.Append(", ISNULL(cliente.email, '') AS email, ISNULL(cliente.contato, '') AS contato")
        strSQL.Append(", ISNULL(cliente.celular, '') AS celular ")
        ' LEFT JOIN keeps orders with no matching customer, and the ISNULLs give their email,
        ' contato and celular as empty strings. If two customers share a cpf_cnpj, the order comes
        ' back once per customer.
        strSQL.Append(" FROM Pedido LEFT JOIN cliente ON cliente.cpf_cnpj = Pedido.cpf_cnpj ")
        strSQL.Append(" WHERE Pedido.numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        ' numPedido is parsed by Inteiro. An unknown number gives no row.
        PesquisaVenda = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Marks order NumPedido as held open ("B"), so a second screen refuses it.
    ''' </summary>
    Public Sub BloqueiaPed()

        Dim strSQL As New StringBuilder
        ' "B" is the only value set here. DesbloqueiaPed and MudaPedido put back an empty string.
        strSQL.Append(" UPDATE Pedido SET PedidoAbre = 'B' WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(_NumPedido)))

    End Sub

    ''' <summary>
    ''' Releases the hold on order NumPedido.
    ''' </summary>
    Public Sub DesbloqueiaPed()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Pedido SET PedidoAbre = '' WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(_NumPedido)))

    End Sub

    ''' <summary>
    ''' A fully paid quote becomes a closed order ("P"). Runs on every load of a paid order, so it
    ''' only moves quotes.
    ''' </summary>
    Public Sub TransfPedido(ByVal numPedido As String)

        Dim strSQL As New StringBuilder
        ' The estatus = 'O' test makes repeat calls harmless: a closed order is left as it is, and
        ' a cancelled order never becomes closed.
        strSQL.Append(" UPDATE Pedido SET estatus = 'P' WHERE numPedido = @numpedido AND estatus = 'O'")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Sub

    ''' <summary>
    ''' Puts the order back to a quote ("O") once its payments are cancelled.
    ''' </summary>
    Public Sub PedOrcamento(ByVal numPedido As String)

        Dim strSQL As New StringBuilder
        ' No status test here: whatever the order's status, including "C", it becomes "O".
        strSQL.Append(" UPDATE Pedido SET estatus = 'O' WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Sub

    ''' <summary>
    ''' Turns the closed order NumPedido back into a quote; throws when there is no such closed
    ''' order. The argument is not used.
    ''' </summary>
    Public Sub TrPedidoXOracamento(ByVal x As String)

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Pedido SET estatus = 'O' WHERE numPedido = @numpedido AND estatus = 'P'")

        Dim lObjBanco As New ClConBanco
        ' ExecutaComando's count of changed rows decides the outcome. A count of 0 means NumPedido
        ' is not an order in "P", and a blank NumPedido (parsed as 0) lands here too. The caller
        ' then gets an ArgumentException naming the number.
        If lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(_NumPedido))) = 0 Then
            Throw New ArgumentException("Não há pedido fechado com o número " & _NumPedido)
        End If

    End Sub

    ''' <summary>
    ''' Marks the order cancelled ("C"); its rows stay.
    ''' </summary>
    Public Sub CancePedido(ByVal numPedido As String)

        Dim strSQL As New StringBuilder
        ' Items, payments and deliveries stay as they are. ApagaPedido later deletes cancelled
        ' orders together with their items.
        strSQL.Append(" UPDATE Pedido SET estatus = 'C' WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Sub

    ''' <summary>
    ''' Sets the order discount of NumPedido: DescontoP percent, DescontoV value.
    ''' </summary>
    Public Sub DescPedido()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Pedido SET descontoper = @descontoper, descontoval = @descontoval ")
        strSQL.Append(" WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        ' Both values are written together. TotalPedido does not apply them, so the discount stays
        ' apart from the item total.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@descontoper", ClConBanco.Numero(_DescontoP)), ClConBanco.Par("@descontoval", ClConBanco.Numero(_DescontoV)), _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)))

    End Sub

    ''' <summary>
    ''' Keeps the issued NF-e on the order: NNFe (key), TipoPedido (nature letter, to TNFe),
    ''' Sequencia (NF-e number) and the date it was issued.
    ''' </summary>
    Public Sub AtunNFePedido(ByVal numPedido As String)

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Pedido SET NFe = @nfe, TNFe = @tnfe, SeqNFe = @seqnfe, DtNFe = @dtnfe ")
        strSQL.Append(" WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        ' DtNFe takes this machine's current time, and ListaNFes filters on that date. SeqNFe is
        ' parsed by Inteiro, so Sequencia must be the bare number.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@nfe", ClConBanco.Texto(_NNFe)), ClConBanco.Par("@tnfe", ClConBanco.Texto(_TipoPedido)), ClConBanco.Par("@seqnfe", Inteiro(_Sequencia)), _
            ClConBanco.Par("@dtnfe", Date.Now), ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Sub

    ''' <summary>
    ''' Number of orders (not cancelled) to deliver on that day, as TTPed.
    ''' </summary>
    Public Function TotalPEntr(ByVal data As String) As SqlDataReader

        ' DataBR reads the day first, and .Date drops any time. The range from that midnight up to
        ' the next counts deliveries at any hour of the day.
        Dim dia As Date = DataBR(data).Date
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT COUNT(*) AS TTPed FROM Pedido ")
        ' estatus <> 'C' skips cancelled orders. Orders whose estatus is NULL are not counted
        ' either, because a comparison with NULL is never true.
        strSQL.Append(" WHERE dataentrega >= @inicio AND dataentrega < @fim AND estatus <> 'C'")

        Dim lObjBanco As New ClConBanco
        TotalPEntr = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@inicio", dia), ClConBanco.Par("@fim", dia.AddDays(1)))

    End Function

    ''' <summary>
    ''' Orders (not cancelled) dated from the argument to Data, both dd/MM/yyyy, in this column
    ''' order: Pedido, TP, valor, Impresso, Nome, Data, NFe.
    ''' </summary>
    Public Function LstStatusPedido(ByVal dataInicial As String) As DataSet

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT numPedido AS Pedido, tipopedido AS TP, valor, impresso AS Impresso, nome AS Nome")
        ' ISNULL shows orders without an NF-e with an empty NFe.
        strSQL.Append(", data AS Data, ISNULL(NFe, '') AS NFe ")
        strSQL.Append(" FROM Pedido ")
        ' Spans from the start of the argument's day to the end of Data's day. If the argument
        ' falls after Data, the range is empty and no row comes back.
        strSQL.Append(" WHERE data >= @inicio AND data < @fim AND estatus <> 'C' ORDER BY numPedido")

        Dim lObjBanco As New ClConBanco
        LstStatusPedido = lObjBanco.RetornaDataSet(strSQL.ToString, _
            ClConBanco.Par("@inicio", DataBR(dataInicial).Date), ClConBanco.Par("@fim", DataBR(_Data).Date.AddDays(1)))

    End Function

    ''' <summary>
    ''' NF-e issued in month mes of Ano. Columns 0-4 are read by position: TNFe, SeqNFe, NFe,
    ''' DtNFe, valor.
    ''' </summary>
    Public Function ListaNFes(ByVal mes As String) As DataSet

        ' Integer.Parse accepts "3" and "03" alike. A month outside 1 to 12 makes the Date
        ' constructor throw ArgumentOutOfRangeException.
        Dim inicio As New Date(Integer.Parse(Trim(_Ano)), Integer.Parse(Trim(mes)), 1)
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT TNFe, SeqNFe, NFe, DtNFe, valor, data AS Data, nome, estatus ")
        strSQL.Append(" FROM Pedido ")
        strSQL.Append(" WHERE DtNFe >= @inicio AND DtNFe < @fim ORDER BY SeqNFe")

        Dim lObjBanco As New ClConBanco
        ' AddMonths(1) handles the turn of the year: month 12 gives @fim on day 1 of month 1 of
        ' the next year. Orders never given an NF-e have a NULL DtNFe and are left out.
        ListaNFes = lObjBanco.RetornaDataSet(strSQL.ToString, ClConBanco.Par("@inicio", inicio), ClConBanco.Par("@fim", inicio.AddMonths(1)))

    End Function

    ''' <summary>
    ''' Total of the printed coupons (impresso 'I') in month Mes of Ano, as Total.
    ''' </summary>
    Public Function SomaCupomSAT(ByVal x As String) As SqlDataReader

        ' Filters on the order date (data), not on DtNFe as ListaNFes does. The month comes from
        ' the Mes property, and the argument is not used.
        Dim inicio As New Date(Integer.Parse(Trim(_Ano)), Integer.Parse(Trim(_Mes)), 1)
        Dim strSQL As New StringBuilder
        ' The SUM of no rows is NULL, and ISNULL turns it into 0.
        strSQL.Append(" SELECT ISNULL(SUM(valor), 0) AS Total FROM Pedido ")
        strSQL.Append(" WHERE impresso = 'I' AND data >= @inicio AND data < @fim")

        Dim lObjBanco As New ClConBanco
        SomaCupomSAT = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@inicio", inicio), ClConBanco.Par("@fim", inicio.AddMonths(1)))

    End Function

    '-------------------------------------------------------------------- Det_Pedido

    ''' <summary>
    ''' Items of an order for the item grids. Positions are read by Pedido and Cupom: 0 seq,
    ''' 1 descricao, 2 unid, 3 qtd, 4 valor, 5 desconto (per unit), 6 total, 7 entregue, 8 sit,
    ''' 9 observacao, 10 codigo, 11 cod_pro, 12 ncm, 13 icm, 14 cfop, 15 ean, 16 RatDesc and
    ''' 18 Dev (both filled in by Cupom), 17 ipi.
    ''' </summary>
    Public Function ListaItens(ByVal numPedido As String) As DataSet

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT Det_Pedido.sequencia AS seq, ISNULL(Produtos.descricao, '') AS descricao")
        strSQL.Append(", ISNULL(Produtos.unidade, '') AS unid, Det_Pedido.qtd, Det_Pedido.valor")
        strSQL.Append(", Det_Pedido.descontov AS desconto")
        ' SQL Server works out the line total. qtd 3, valor 10 and descontov 1.5 give 3 × 8.5 =
        ' 25.5, and descontop plays no part.
        strSQL.Append(", Det_Pedido.qtd * (Det_Pedido.valor - Det_Pedido.descontov) AS total")
        strSQL.Append(", Det_Pedido.qtdent AS entregue, Det_Pedido.estatus AS sit, Det_Pedido.observacao")
        ' cod_pro appears twice under two names, so positions 10 and 11 both hold the product
        ' code.
        strSQL.Append(", Det_Pedido.cod_pro AS codigo, Det_Pedido.cod_pro AS cod_pro")
        strSQL.Append(", ISNULL(Produtos.cod_ncm, '') AS ncm, Det_Pedido.icm")
        strSQL.Append(", ISNULL(Produtos.cfop, '') AS cfop, ISNULL(Produtos.codbarras, '') AS ean")
        strSQL.Append(", 0.0 AS RatDesc, Det_Pedido.ipi, '' AS Dev ")
        ' LEFT JOIN keeps items whose product no longer exists, with empty descricao, unid, ncm,
        ' cfop and ean.
        strSQL.Append(" FROM Det_Pedido LEFT JOIN Produtos ON Produtos.codigo = Det_Pedido.cod_pro ")
        strSQL.Append(" WHERE Det_Pedido.numPedido = @numpedido ORDER BY Det_Pedido.sequencia")

        Dim lObjBanco As New ClConBanco
        ListaItens = lObjBanco.RetornaDataSet(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Gross total of the order's items (before the order discount), as WTotp; the same sum as
    ''' the total column of ListaItens.
    ''' </summary>
    Public Function TotalPedido(ByVal numPedido As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' The order discount (descontoper, descontoval) is not subtracted. An order with no items
        ' gives 0 through ISNULL.
        strSQL.Append(" SELECT ISNULL(SUM(qtd * (valor - descontov)), 0) AS WTotp FROM Det_Pedido ")
        strSQL.Append(" WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        TotalPedido = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Quantity ordered, all items, as WTotip.
    ''' </summary>
    Public Function TotalIPedido(ByVal numPedido As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' Sums qtd as ordered, not the delivered qtdent.
        strSQL.Append(" SELECT ISNULL(SUM(qtd), 0) AS WTotip FROM Det_Pedido WHERE numPedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        TotalIPedido = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Quantity scheduled or delivered for the order (Entregas), as WTotpp.
    ''' </summary>
    Public Function TotalIProg(ByVal numPedido As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' Counts every Entregas row of the order, whatever its status. PesqSaldoItem, by contrast,
        ' leaves out the "/" rows.
        strSQL.Append(" SELECT ISNULL(SUM(qtd), 0) AS WTotpp FROM Entregas WHERE numpedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        TotalIProg = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Adds an item to order NumPedido. sequencia is an identity.
    ''' </summary>
    Public Sub GravarItem()

        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Det_Pedido ")
        strSQL.Append(" (estatus, numPedido, qtd, qtdent, cod_pro, valor, descontop, descontov, dataentrega")
        strSQL.Append(", observacao, qtdfator1, qtdfator2, icm, ipi, iss) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@estatus, @numpedido, @qtd, @qtdent, @cod_pro, @valor, @descontop, @descontov, @dataentrega")
        strSQL.Append(", @observacao, @qtdfator1, @qtdfator2, @icm, @ipi, @iss) ")

        Dim lObjBanco As New ClConBanco
        ' Quantities, prices, discounts, factors and taxes go through ClConBanco.Numero, cod_pro
        ' and numPedido through Inteiro, and dataentrega through DataBR. DataEnt must therefore be
        ' filled for every item.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@estatus", ClConBanco.Texto(_Estatus)), ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), _
            ClConBanco.Par("@qtd", ClConBanco.Numero(_qtd_prod)), ClConBanco.Par("@qtdent", ClConBanco.Numero(_qtd_entr)), ClConBanco.Par("@cod_pro", Inteiro(_CodPro)), _
            ClConBanco.Par("@valor", ClConBanco.Numero(_ValorUni)), ClConBanco.Par("@descontop", ClConBanco.Numero(_DescontoP)), _
            ClConBanco.Par("@descontov", ClConBanco.Numero(_DescontoV)), ClConBanco.Par("@dataentrega", DataBR(_DataEnt)), _
            ClConBanco.Par("@observacao", ClConBanco.Texto(_Observacao)), ClConBanco.Par("@qtdfator1", ClConBanco.Numero(_qtd_fator1)), _
            ClConBanco.Par("@qtdfator2", ClConBanco.Numero(_qtd_fator2)), ClConBanco.Par("@icm", ClConBanco.Numero(_ICM)), ClConBanco.Par("@ipi", ClConBanco.Numero(_Ipi)), _
            ClConBanco.Par("@iss", ClConBanco.Numero(_Iss)))

    End Sub

    ''' <summary>
    ''' Deletes item Sequencia of order NumPedido.
    ''' </summary>
    Public Sub ExcluirItem()

        Dim strSQL As New StringBuilder
        ' Only the Det_Pedido row goes. The item's Entregas rows are removed by ExcItemEntrega.
        strSQL.Append(" DELETE FROM Det_Pedido WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Deletes the deliveries of item Sequencia of order NumPedido.
    ''' </summary>
    Public Sub ExcItemEntrega()

        Dim strSQL As New StringBuilder
        ' seqped holds the item's sequencia, so this deletes every delivery booked for that item.
        strSQL.Append(" DELETE FROM Entregas WHERE numpedido = @numpedido AND seqped = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Rewrites quantity, delivered quantity, discount per unit and factors of item Sequencia.
    ''' </summary>
    Public Sub AltDetPed()

        Dim strSQL As New StringBuilder
        ' valor, descontop, observacao, estatus and the taxes are not rewritten here.
        strSQL.Append(" UPDATE Det_Pedido SET qtd = @qtd, qtdent = @qtdent, descontov = @descontov")
        strSQL.Append(", qtdfator1 = @qtdfator1, qtdfator2 = @qtdfator2 ")
        strSQL.Append(" WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@qtd", ClConBanco.Numero(_qtd_prod)), ClConBanco.Par("@qtdent", ClConBanco.Numero(_qtd_entr)), ClConBanco.Par("@descontov", ClConBanco.Numero(_DescontoV)), _
            ClConBanco.Par("@qtdfator1", ClConBanco.Numero(_qtd_fator1)), ClConBanco.Par("@qtdfator2", ClConBanco.Numero(_qtd_fator2)), _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Sets the quantity of item Sequencia. The quantity comes as typed, so "2,5" is read too.
    ''' </summary>
    Public Sub AltQtdItem()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Det_Pedido SET qtd = @qtd WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@qtd", ClConBanco.Numero(_qtd_prod)), ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Puts item Sequencia on hold (Estatus "E") or back (" ").
    ''' </summary>
    Public Sub EsperaItem()

        Dim strSQL As New StringBuilder
        ' Only estatus changes. TotalPedido and TotalIPedido do not filter on it, so an item on
        ' hold still counts in both.
        strSQL.Append(" UPDATE Det_Pedido SET estatus = @estatus WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@estatus", ClConBanco.Texto(_Estatus)), ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Gives a cancelled delivery's quantity (qtd_entr) back to item Sequencia of NumPedido.
    ''' Item sequences are unique, so CodPro is not needed to find the row.
    ''' </summary>
    Public Sub DevQtdPed()

        Dim strSQL As New StringBuilder
        ' Computed on the stored value: a qtdent of 10 with a qtd_entr of "4" becomes 6.
        strSQL.Append(" UPDATE Det_Pedido SET qtdent = qtdent - @qtd ")
        strSQL.Append(" WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@qtd", ClConBanco.Numero(_qtd_entr)), ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Item seq of order NumPedido: cod_pro, qtd, qtdent, qtdfator1, qtdfator2, descontov.
    ''' </summary>
    Public Function PesquisaItemPed(ByVal seq As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_pro, qtd, qtdent, qtdfator1, qtdfator2, descontov FROM Det_Pedido ")
        strSQL.Append(" WHERE numPedido = @numpedido AND sequencia = @sequencia")

        Dim lObjBanco As New ClConBanco
        ' NumPedido comes from the property and the sequence from the argument. An unknown pair
        ' gives no row.
        PesquisaItemPed = lObjBanco.RetornaDataReader(strSQL.ToString, _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(seq)))

    End Function

    ''' <summary>
    ''' Quantity of product codPro already scheduled and not yet done ("/") for item Sequencia of
    ''' NumPedido, as qtd (0 when there is none).
    ''' </summary>
    Public Function PesqSaldoItem(ByVal codPro As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT ISNULL(SUM(qtd), 0) AS qtd FROM Entregas ")
        strSQL.Append(" WHERE numpedido = @numpedido AND seqped = @sequencia AND cod_pro = @cod_pro")
        ' ISNULL makes rows with no status count too, so only the rows marked "/" are left out.
        ' Deliveries of 5 (NULL), 3 ("/") and 2 (" ") give qtd 7.
        strSQL.Append(" AND ISNULL(estatus, '') <> '/'")

        Dim lObjBanco As New ClConBanco
        ' The product is part of the match, so a codPro that differs from the item's product gives
        ' 0.
        PesqSaldoItem = lObjBanco.RetornaDataReader(strSQL.ToString, _
            ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), ClConBanco.Par("@sequencia", Inteiro(_Sequencia)), ClConBanco.Par("@cod_pro", Inteiro(codPro)))

    End Function

    ''' <summary>
    ''' Deliveries of one day for ConsultaPed, filtered by Motorista, Ordem and Estatus. Positions
    ''' are read: 1 the order number (as Contrato), 3 Qtd, 7 Sq (delivery key), 8 SPed, 9 cod_pro,
    ''' 11 seqped.
    ''' </summary>
    Public Function LEntrega(ByVal data As String) As DataSet

        ' Same day window as TotalPEntr, applied here to Entregas.data.
        Dim dia As Date = DataBR(data).Date
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT Entregas.data AS Data, Entregas.numpedido AS Contrato")
        strSQL.Append(", ISNULL(Pedido.evento, '') AS Evento, Entregas.qtd AS Qtd")
        strSQL.Append(", ISNULL(Produtos.descricao, '') AS Produto, ISNULL(Pedido.endereco, '') AS endereco")
        strSQL.Append(", ISNULL(Pedido.telefone, '') AS telefone, Entregas.sequencia AS Sq, Entregas.seqped AS SPed")
        strSQL.Append(", Entregas.cod_pro AS cod_pro, ISNULL(Entregas.obs, '') AS obs, Entregas.seqped AS seqped ")
        strSQL.Append(" FROM Entregas LEFT JOIN Pedido ON Pedido.numPedido = Entregas.numpedido ")
        strSQL.Append(" LEFT JOIN Produtos ON Produtos.codigo = Entregas.cod_pro ")
        strSQL.Append(" WHERE Entregas.data >= @inicio AND Entregas.data < @fim AND Entregas.motorista = @motorista")
        ' RTRIM on both sides lets a blank Estatus such as " " match deliveries whose estatus is
        ' NULL, empty or blanks. Any other status must match as text.
        strSQL.Append(" AND Entregas.ordem = @ordem AND RTRIM(ISNULL(Entregas.estatus, '')) = RTRIM(@estatus)")
        strSQL.Append(" ORDER BY Entregas.numpedido, Pedido.endereco")

        Dim lObjBanco As New ClConBanco
        ' Motorista goes as text and Ordem as a whole number through Inteiro, so a blank Ordem
        ' filters on ordem 0.
        LEntrega = lObjBanco.RetornaDataSet(strSQL.ToString, _
            ClConBanco.Par("@inicio", dia), ClConBanco.Par("@fim", dia.AddDays(1)), ClConBanco.Par("@motorista", ClConBanco.Texto(_Motorista)), _
            ClConBanco.Par("@ordem", Inteiro(_Ordem)), ClConBanco.Par("@estatus", ClConBanco.Texto(_Estatus)))

    End Function

    '-------------------------------------------------------------------- Caixa

    ''' <summary>
    ''' Records a payment (or a receipt from Clientes) in the cash table. sequencia is an identity.
    ''' </summary>
    Public Sub GravarCaixa()

        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Caixa ")
        strSQL.Append(" (formapgto, data, valorcred, valorsaida, controle, numpedido, usuario, descricao")
        strSQL.Append(", tplan, lanc, codigo, troco, hora) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@formapgto, @data, @valorcred, @valorsaida, @controle, @numpedido, @usuario, @descricao")
        strSQL.Append(", @tplan, @lanc, @codigo, @troco, @hora) ")

        Dim lObjBanco As New ClConBanco
        ' formapgto, numpedido and codigo are parsed by Inteiro. The combo's "1 " is stored as 1,
        ' and a receipt with no order gets numpedido 0. hora goes in as the text given.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@formapgto", Inteiro(_formapgto)), ClConBanco.Par("@data", DataBR(_Data)), _
            ClConBanco.Par("@valorcred", ClConBanco.Numero(_ValorCred)), ClConBanco.Par("@valorsaida", ClConBanco.Numero(_valorSaida)), _
            ClConBanco.Par("@controle", ClConBanco.Texto(_Controle)), ClConBanco.Par("@numpedido", Inteiro(_NumPedido)), _
            ClConBanco.Par("@usuario", ClConBanco.Texto(_Usuario)), ClConBanco.Par("@descricao", ClConBanco.Texto(_Descricao)), _
            ClConBanco.Par("@tplan", ClConBanco.Texto(_TpLan)), ClConBanco.Par("@lanc", ClConBanco.Texto(_Lanc)), ClConBanco.Par("@codigo", Inteiro(_Codigo)), _
            ClConBanco.Par("@troco", ClConBanco.Numero(_Troco)), ClConBanco.Par("@hora", ClConBanco.Texto(_Hora)))

    End Sub

    ''' <summary>
    ''' Payments of an order: 0 sequencia, 1 forma, 2 valor, 3 usuario, 4 data, 5 formapgto.
    ''' </summary>
    Public Function ListaCaixa(ByVal numPedido As String) As DataSet

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT Caixa.sequencia, ISNULL(FormaPgto.forma, '') AS forma, Caixa.valorcred AS valor")
        strSQL.Append(", Caixa.usuario, Caixa.data, Caixa.formapgto ")
        ' LEFT JOIN keeps a payment whose form code is missing from FormaPgto, showing it with an
        ' empty forma.
        strSQL.Append(" FROM Caixa LEFT JOIN FormaPgto ON FormaPgto.codigo = Caixa.formapgto ")
        strSQL.Append(" WHERE Caixa.numpedido = @numpedido ORDER BY Caixa.sequencia")

        Dim lObjBanco As New ClConBanco
        ListaCaixa = lObjBanco.RetornaDataSet(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Amount paid on an order, change included, as WTotpag.
    ''' </summary>
    Public Function TotalPago(ByVal numPedido As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        ' Only valorcred is summed, and valorsaida and troco are not taken off. With no payment,
        ' ISNULL gives 0.
        strSQL.Append(" SELECT ISNULL(SUM(valorcred), 0) AS WTotpag FROM Caixa WHERE numpedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        TotalPago = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Function

    ''' <summary>
    ''' Deletes the order's payments.
    ''' </summary>
    Public Sub CancePgPedido(ByVal numPedido As String)

        Dim strSQL As New StringBuilder
        ' Only Caixa rows go. The order's status is changed separately by PedOrcamento.
        strSQL.Append(" DELETE FROM Caixa WHERE numpedido = @numpedido")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@numpedido", Inteiro(numPedido)))

    End Sub

    '-------------------------------------------------------------------- Zerar dados (Login)

    Public Sub MataCaixa(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Empties Caixa for every order and receipt. The argument is not used.
        lObjBanco.ExecutaComando(" DELETE FROM Caixa")
    End Sub

    ''' <summary>
    ''' Purchase items.
    ''' </summary>
    Public Sub MataCompra1(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Deleting Det_Compra before Compra keeps items from being left without their purchase.
        lObjBanco.ExecutaComando(" DELETE FROM Det_Compra")
    End Sub

    ''' <summary>
    ''' Purchases.
    ''' </summary>
    Public Sub MataCompra2(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(" DELETE FROM Compra")
    End Sub

    Public Sub MataCp(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Empties ContasP with no filter. The argument is not used.
        lObjBanco.ExecutaComando(" DELETE FROM ContasP")
    End Sub

    Public Sub MataCr(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Empties ContasR with no filter. The argument is not used.
        lObjBanco.ExecutaComando(" DELETE FROM ContasR")
    End Sub

    ''' <summary>
    ''' Customers' credit back to zero.
    ''' </summary>
    Public Sub MataCreditos(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' The cliente rows stay, and only their credito is reset.
        lObjBanco.ExecutaComando(" UPDATE cliente SET credito = 0")
    End Sub

    Public Sub MataEntrega(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Every delivery row goes, so afterwards TotalIProg and PesqSaldoItem give 0 for every
        ' order.
        lObjBanco.ExecutaComando(" DELETE FROM Entregas")
    End Sub

    ''' <summary>
    ''' Stock (qtd + locacao) to zero.
    ''' </summary>
    Public Sub ZeraEstoque(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Both columns go to zero together, so AcertaLocProduto then finds nothing to settle.
        lObjBanco.ExecutaComando(" UPDATE Produtos SET qtd = 0, locacao = 0")
    End Sub

    ''' <summary>
    ''' With the payments gone, closed orders become quotes again, and every hold is released.
    ''' </summary>
    Public Sub MudaPedido(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Only "P" moves. Cancelled orders and quotes keep their status.
        lObjBanco.ExecutaComando(" UPDATE Pedido SET estatus = 'O' WHERE estatus = 'P'")
        ' No WHERE: every order's hold is released, not just those of the orders changed above.
        lObjBanco.ExecutaComando(" UPDATE Pedido SET PedidoAbre = ''")
    End Sub

    ''' <summary>
    ''' Deletes the cancelled orders and their items.
    ''' </summary>
    Public Sub ApagaPedido(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Items must go first. The subquery finds the cancelled orders only while their Pedido
        ' rows still exist, so if it ran second it would match nothing and the items would stay.
        lObjBanco.ExecutaComando(" DELETE FROM Det_Pedido WHERE numPedido IN (SELECT numPedido FROM Pedido WHERE estatus = 'C')")
        lObjBanco.ExecutaComando(" DELETE FROM Pedido WHERE estatus = 'C'")
    End Sub

    Public Sub ApagaFolhaCaixa(ByVal x As String)
        Dim lObjBanco As New ClConBanco
        ' Empties FolhaCaixa with no filter. The argument is not used.
        lObjBanco.ExecutaComando(" DELETE FROM FolhaCaixa")
    End Sub

    '-------------------------------------------------------------------- Conversões

    ''' <summary>
    ''' Codes and order numbers. Blank counts as 0, as SQL Server reads '' for an int.
    ''' </summary>
    Private Shared Function Inteiro(ByVal valor As String) As Integer
        ' Trim of Nothing is an empty string, so Nothing also gives 0. " 15 " gives 15, and text
        ' such as "1a" makes Integer.Parse throw FormatException.
        If Trim(valor) = "" Then Return 0
        Return Integer.Parse(Trim(valor))
    End Function

    ''' <summary>
    ''' Dates as the forms give them: dd/MM/yyyy, or dd/MM/yyyy HH:mm:ss for RegistroPed.
    ''' </summary>
    Private Shared Function DataBR(ByVal valor As String) As Date
        ' pt-BR reads the day first, so "05/03" at the start of a dd/MM/yyyy text is day 5 of
        ' month 3, and any time part is kept. A blank or unreadable text throws FormatException,
        ' which stops the caller before its statement runs.
        Return Date.Parse(Trim(valor), New Globalization.CultureInfo("pt-BR"))
    End Function

End Class
