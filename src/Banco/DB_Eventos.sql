-- PrivoVia database (DB_Eventos): the tables the program's data classes use. Run on SQL Server by a DBA;
-- the stand-in in stubs/SqlServer runs it when it creates a fresh database.

CREATE TABLE Caixa (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    formapgto int NOT NULL DEFAULT 0,
    data datetime NULL,
    valorcred decimal(18,2) NOT NULL DEFAULT 0,
    valorsaida decimal(18,2) NOT NULL DEFAULT 0,
    controle varchar(1) NOT NULL DEFAULT '',
    numpedido int NOT NULL DEFAULT 0,
    usuario varchar(20) NOT NULL DEFAULT '',
    descricao nvarchar(60) NOT NULL DEFAULT '',
    tplan varchar(1) NOT NULL DEFAULT '',
    lanc varchar(1) NOT NULL DEFAULT '',
    codigo int NOT NULL DEFAULT 0,
    troco decimal(18,2) NOT NULL DEFAULT 0,
    hora varchar(5) NOT NULL DEFAULT ''
);

CREATE TABLE Compra (
    numCompra int IDENTITY(1,1) PRIMARY KEY,
    data datetime NULL
);

CREATE TABLE ContasP (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    data datetime NOT NULL,
    valor decimal(18,2) NOT NULL DEFAULT 0,
    descricao nvarchar(60) NOT NULL DEFAULT '',
    codigo int NOT NULL DEFAULT 0,
    controle varchar(1) NOT NULL DEFAULT 'A',
    obs nvarchar(60) NOT NULL DEFAULT '',
    valorpg decimal(18,2) NOT NULL DEFAULT 0,
    datapg datetime NULL,
    documento varchar(20) NOT NULL DEFAULT '',
    tipodoc varchar(10) NOT NULL DEFAULT '',
    empresa int NOT NULL DEFAULT 0,
    referencia nvarchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE ContasR (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    data datetime NOT NULL,
    valor decimal(18,2) NOT NULL DEFAULT 0,
    descricao nvarchar(60) NOT NULL DEFAULT '',
    codigo int NOT NULL DEFAULT 0,
    controle varchar(1) NOT NULL DEFAULT 'A',
    obs nvarchar(60) NOT NULL DEFAULT '',
    valorpg decimal(18,2) NOT NULL DEFAULT 0,
    datapg datetime NULL,
    documento varchar(20) NOT NULL DEFAULT '',
    tipodoc varchar(10) NOT NULL DEFAULT '',
    empresa int NOT NULL DEFAULT 0,
    referencia nvarchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE Det_Compra (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    numCompra int NOT NULL DEFAULT 0,
    cod_pro int NOT NULL DEFAULT 0,
    qtd decimal(18,2) NOT NULL DEFAULT 0,
    observacao nvarchar(100) NOT NULL DEFAULT ''
);

CREATE TABLE Det_Pedido (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    numPedido int NOT NULL DEFAULT 0,
    cod_pro int NOT NULL DEFAULT 0,
    qtd decimal(18,2) NOT NULL DEFAULT 0,
    qtdent decimal(18,2) NOT NULL DEFAULT 0,
    valor decimal(18,2) NOT NULL DEFAULT 0,
    descontop decimal(18,2) NOT NULL DEFAULT 0,
    descontov decimal(18,2) NOT NULL DEFAULT 0,
    dataentrega datetime NULL,
    observacao nvarchar(100) NOT NULL DEFAULT '',
    qtdfator1 decimal(18,3) NOT NULL DEFAULT 0,
    qtdfator2 decimal(18,3) NOT NULL DEFAULT 0,
    icm decimal(18,2) NOT NULL DEFAULT 0,
    ipi decimal(18,2) NOT NULL DEFAULT 0,
    iss decimal(18,2) NOT NULL DEFAULT 0,
    estatus varchar(1) NOT NULL DEFAULT ''
);

CREATE TABLE Empresa (
    Nome nvarchar(60) NOT NULL DEFAULT '',
    Razao nvarchar(60) NOT NULL DEFAULT '',
    cnpj varchar(18) NOT NULL DEFAULT '',
    IE varchar(20) NOT NULL DEFAULT '',
    IM varchar(20) NOT NULL DEFAULT '',
    Endereco nvarchar(60) NOT NULL DEFAULT '',
    Bairro nvarchar(30) NOT NULL DEFAULT '',
    Municipio nvarchar(40) NOT NULL DEFAULT '',
    CEP varchar(9) NOT NULL DEFAULT '',
    Telefone varchar(20) NOT NULL DEFAULT '',
    Celular varchar(20) NOT NULL DEFAULT '',
    BloqPed varchar(1) NOT NULL DEFAULT '',
    ServidorSMTP varchar(60) NOT NULL DEFAULT '',
    SenhaEmail nvarchar(40) NOT NULL DEFAULT '',
    Email varchar(60) NOT NULL DEFAULT '',
    PortaEmail varchar(10) NOT NULL DEFAULT '587',
    icms varchar(4) NOT NULL DEFAULT '00',
    pis varchar(4) NOT NULL DEFAULT '04',
    cofins varchar(4) NOT NULL DEFAULT '04',
    icmsnfe varchar(4) NOT NULL DEFAULT '00',
    pisnfe varchar(4) NOT NULL DEFAULT '04',
    cofinsnfe varchar(4) NOT NULL DEFAULT '04',
    ipinfe varchar(4) NOT NULL DEFAULT '04',
    numnfe int NOT NULL DEFAULT 0,
    layoutsat varchar(10) NOT NULL DEFAULT '',
    TDescItemCupom varchar(1) NOT NULL DEFAULT 'N',
    DtVersaoSistema varchar(10) NOT NULL DEFAULT '',
    cnae varchar(7) NOT NULL DEFAULT '',
    cmunifg varchar(7) NOT NULL DEFAULT '',
    LayOutNFe varchar(10) NOT NULL DEFAULT '',
    Mora decimal(18,2) NOT NULL DEFAULT 0,
    Multa decimal(18,2) NOT NULL DEFAULT 0,
    EndServidor varchar(60) NOT NULL DEFAULT '',
    ChaveVincula nvarchar(400) NOT NULL DEFAULT '',
    CodigoAtivSAT varchar(20) NOT NULL DEFAULT '',
    unidade varchar(2) NOT NULL DEFAULT '',
    enderecoIP varchar(20) NOT NULL DEFAULT '',
    modonfe nvarchar(20) NOT NULL DEFAULT '2 - Homologação',
    ModImpressora varchar(30) NOT NULL DEFAULT '',
    NomImpressora varchar(60) NOT NULL DEFAULT ''
);

CREATE TABLE Entregas (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    estatus varchar(1) NOT NULL DEFAULT '',
    data datetime NOT NULL,
    numpedido int NOT NULL DEFAULT 0,
    qtd decimal(18,2) NOT NULL DEFAULT 0,
    cod_pro int NOT NULL DEFAULT 0,
    motorista nvarchar(20) NOT NULL DEFAULT '',
    obs nvarchar(60) NOT NULL DEFAULT '',
    obsstatus nvarchar(60) NOT NULL DEFAULT '',
    seqped int NOT NULL DEFAULT 0,
    ordem int NOT NULL DEFAULT 0
);

CREATE TABLE FolhaCaixa (
    registro datetime NULL,
    credito decimal(18,2) NOT NULL DEFAULT 0,
    debito decimal(18,2) NOT NULL DEFAULT 0,
    descricao nvarchar(60) NOT NULL DEFAULT '',
    nome nvarchar(60) NOT NULL DEFAULT '',
    fator varchar(2) NOT NULL DEFAULT '',
    usuario varchar(20) NOT NULL DEFAULT '',
    mes int NOT NULL DEFAULT 0,
    ano int NOT NULL DEFAULT 0,
    banco int NOT NULL DEFAULT 0,
    tipo varchar(1) NOT NULL DEFAULT ''
);

CREATE TABLE FormaPgto (
    codigo int NOT NULL PRIMARY KEY,
    forma nvarchar(30) NOT NULL DEFAULT '',
    estatus char(1) NOT NULL DEFAULT 'A',
    tipoforma char(1) NOT NULL DEFAULT 'V',
    gercred char(1) NOT NULL DEFAULT 'N',
    credito varchar(40) NOT NULL DEFAULT '                                       ',
    taxa decimal(18,2) NOT NULL DEFAULT 0,
    disporc decimal(18,2) NOT NULL DEFAULT 0,
    desconto decimal(18,2) NOT NULL DEFAULT 0,
    banco int NOT NULL DEFAULT 0
);

CREATE TABLE Fornecedor (
    codigo int IDENTITY(1,1),
    nome nvarchar(60) NOT NULL DEFAULT '',
    telefone varchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE Funcionarios (
    cod_fun int IDENTITY(1,1) PRIMARY KEY,
    cpf varchar(20) NOT NULL DEFAULT ''
);

CREATE TABLE Grupos (
    cod_gru varchar(2) NOT NULL PRIMARY KEY,
    grupo nvarchar(40) NOT NULL DEFAULT ''
);

CREATE TABLE Municipios (
    codigo varchar(7) NOT NULL PRIMARY KEY,
    nome nvarchar(60) NOT NULL DEFAULT '',
    uf char(2) NOT NULL DEFAULT ''
);

CREATE TABLE NCM (
    cod_ncm varchar(8) NOT NULL PRIMARY KEY,
    impost1 decimal(18,2) NOT NULL DEFAULT 0
);

CREATE TABLE Ocorrencias (
    sequencia int IDENTITY(1,1) PRIMARY KEY,
    usuario varchar(20) NOT NULL DEFAULT '',
    ocorrencia nvarchar(250) NOT NULL DEFAULT '',
    data datetime NOT NULL
);

CREATE TABLE Pedido (
    numPedido int IDENTITY(1,1) PRIMARY KEY,
    data datetime NULL,
    estatus varchar(1) NOT NULL DEFAULT '',
    controle varchar(1) NOT NULL DEFAULT '',
    valor decimal(18,2) NOT NULL DEFAULT 0,
    cod_usu int NOT NULL DEFAULT 0,
    cod_cli int NOT NULL DEFAULT 0,
    nome nvarchar(60) NOT NULL DEFAULT '',
    endereco nvarchar(60) NOT NULL DEFAULT '',
    bairro nvarchar(30) NOT NULL DEFAULT '',
    cidade nvarchar(30) NOT NULL DEFAULT '',
    cep varchar(9) NOT NULL DEFAULT '',
    telefone varchar(20) NOT NULL DEFAULT '',
    cpf_cnpj varchar(20) NOT NULL DEFAULT '',
    enderecoent nvarchar(60) NOT NULL DEFAULT '',
    bairroent nvarchar(30) NOT NULL DEFAULT '',
    cepent varchar(9) NOT NULL DEFAULT '',
    dataentrega datetime NULL,
    cond_ped varchar(1) NOT NULL DEFAULT '',
    tipopedido varchar(1) NOT NULL DEFAULT '',
    evento nvarchar(60) NOT NULL DEFAULT '',
    contrato varchar(10) NOT NULL DEFAULT '',
    objetivo nvarchar(60) NOT NULL DEFAULT '',
    descontoper decimal(18,2) NOT NULL DEFAULT 0,
    descontoval decimal(18,2) NOT NULL DEFAULT 0,
    observacao nvarchar(100) NOT NULL DEFAULT '',
    disponivel varchar(1) NOT NULL DEFAULT '',
    impresso varchar(1) NOT NULL DEFAULT '',
    registroped datetime NULL,
    condicao varchar(20) NOT NULL DEFAULT '',
    PedidoAbre varchar(1) NOT NULL DEFAULT '',
    NFe varchar(50) NULL,
    TNFe varchar(1) NOT NULL DEFAULT '',
    SeqNFe int NOT NULL DEFAULT 0,
    DtNFe datetime NULL
);

CREATE TABLE Produtos (
    codigo int IDENTITY(1,1) PRIMARY KEY,
    descricao nvarchar(60) NOT NULL DEFAULT '',
    cod_gru varchar(2) NOT NULL DEFAULT '',
    unidade nvarchar(3) NOT NULL DEFAULT '',
    codbarras varchar(13) NOT NULL DEFAULT '',
    estatus varchar(1) NOT NULL DEFAULT 'A',
    observacao nvarchar(60) NOT NULL DEFAULT '',
    custo decimal(18,2) NOT NULL DEFAULT 0,
    venda decimal(18,2) NOT NULL DEFAULT 0,
    atacado decimal(18,2) NOT NULL DEFAULT 0,
    icm decimal(18,2) NOT NULL DEFAULT 0,
    iss decimal(18,2) NOT NULL DEFAULT 0,
    ipi decimal(18,2) NOT NULL DEFAULT 0,
    oim decimal(18,2) NOT NULL DEFAULT 0,
    margem decimal(18,2) NOT NULL DEFAULT 0,
    margemvenda decimal(18,2) NOT NULL DEFAULT 0,
    locacao decimal(18,2) NOT NULL DEFAULT 0,
    qtd decimal(18,2) NOT NULL DEFAULT 0,
    qtdmaxima decimal(18,2) NOT NULL DEFAULT 0,
    qtdminima decimal(18,2) NOT NULL DEFAULT 0,
    referencia nvarchar(10) NOT NULL DEFAULT '',
    cadastro datetime NULL,
    campo1 decimal(18,2) NOT NULL DEFAULT 0,
    campo2 decimal(18,2) NOT NULL DEFAULT 0,
    campo3 decimal(18,2) NOT NULL DEFAULT 0,
    formacalculo varchar(1) NOT NULL DEFAULT '0',
    cod_aux nvarchar(10) NOT NULL DEFAULT '',
    tproduto varchar(1) NOT NULL DEFAULT 'N',
    cod_ncm varchar(8) NOT NULL DEFAULT '',
    indncm decimal(18,2) NOT NULL DEFAULT 0,
    caprod nvarchar(10) NOT NULL DEFAULT '',
    estoqueneg varchar(1) NOT NULL DEFAULT 'S',
    cfop varchar(4) NOT NULL DEFAULT ''
);

CREATE TABLE Usuarios (
    cod_usu int IDENTITY(1,1) PRIMARY KEY,
    login varchar(10) NOT NULL DEFAULT '',
    senha nvarchar(20) NOT NULL DEFAULT '',
    acesso int NOT NULL DEFAULT 0,
    data datetime NOT NULL,
    unidade varchar(2) NOT NULL DEFAULT '',
    estatus varchar(1) NOT NULL DEFAULT ''
);

CREATE TABLE cliente (
    cod_cli int IDENTITY(1,1) PRIMARY KEY,
    Data datetime NULL,
    Nome varchar(60) NOT NULL DEFAULT '',
    Sexo char(1) NOT NULL DEFAULT '',
    cpf_cnpj varchar(20) NOT NULL DEFAULT '',
    endereco varchar(60) NOT NULL DEFAULT '',
    bairro varchar(25) NOT NULL DEFAULT '',
    cidade varchar(25) NOT NULL DEFAULT '',
    estado char(2) NOT NULL DEFAULT '',
    cep varchar(9) NOT NULL DEFAULT '',
    site varchar(60) NOT NULL DEFAULT '',
    email varchar(60) NOT NULL DEFAULT '',
    Telefone varchar(20) NOT NULL DEFAULT '',
    fax varchar(20) NOT NULL DEFAULT '',
    celular varchar(20) NOT NULL DEFAULT '',
    tipo_pessoa char(1) NOT NULL DEFAULT '',
    observacao varchar(200) NOT NULL DEFAULT '',
    contato varchar(25) NOT NULL DEFAULT '',
    ins_estadual varchar(20) NOT NULL DEFAULT '',
    ins_municipal varchar(20) NOT NULL DEFAULT '',
    ramoatividade varchar(20) NOT NULL DEFAULT '',
    apelido varchar(60) NOT NULL DEFAULT '',
    Evento varchar(50) NOT NULL DEFAULT '',
    credito decimal(18,2) NOT NULL DEFAULT 0,
    desconto decimal(18,2) NOT NULL DEFAULT 0,
    nascimento datetime NULL,
    Historico varchar(max) NULL
);

-- The one company row that Login and Conf read and update (Conf fills it in).
INSERT INTO Empresa (Nome) VALUES ('');
