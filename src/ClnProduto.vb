Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Product register, stock moves, product movements in a period and the NCM tax rate.
''' Amounts and quantities arrive as dot-decimal text and dates as dd/MM/yyyy text.
''' </summary>
Public Class ClnProduto

    ''' <summary>
    ''' Text of the product code. After Gravar it holds the identity that the insert created, and
    ''' the other methods use it trimmed as their key.
    ''' </summary>
    Private _Codigo As String
    Private _Descricao As String
    Private _codigogru As String
    Private _Unidade As String
    Private _CodigoBar As String
    Private _estatus As String
    Private _Observacao As String
    ''' <summary>
    ''' This field and the amounts, rates and quantities below it are kept as text. They are
    ''' converted by ClConBanco.Numero only when a statement runs. referencia and Cadastro are the
    ''' exceptions: referencia goes as text and Cadastro through CDate.
    ''' </summary>
    Private _Custo As String
    Private _Venda As String
    Private _Atacado As String
    Private _Icm As String
    Private _Iss As String
    Private _Ipi As String
    Private _Oim As String
    Private _Margem As String
    Private _MargemVenda As String
    ''' <summary>
    ''' Stored as a stock column of its own by Gravar and settled by AcertaLocProduto. BaixaEst and
    ''' DevolEst, however, read it as the quantity to move, so it has to be set just before those
    ''' calls.
    ''' </summary>
    Private _Locacao As String
    Private _Qtd As String
    Private _Qtdmaxima As String
    Private _Qtdminima As String
    Private _referencia As String
    ''' <summary>
    ''' Only Gravar writes it, through CDate, which reads the text by the current culture settings.
    ''' </summary>
    Private _Cadastro As String
    Private _Campo1 As String
    Private _Campo2 As String
    Private _Campo3 As String
    Private _FormaCalculo As String
    Private _Cod_Aux As String
    Private _TProduto As String
    Private _cod_ncm As String
    ''' <summary>
    ''' Gravar sends it as a number through ClConBanco.Numero, unlike cod_ncm, which goes as text.
    ''' </summary>
    Private _indncm As String
    Private _CAProd As String
    Private _EstoqueNeg As String
    Private _CFOP As String
    ''' <summary>
    ''' DataInic and Datafinal bound the period for ListaComProd and ListaVenProd. Both are parsed
    ''' with CDate, and only their day part is used.
    ''' </summary>
    Private _DataInic As String
    Private _Datafinal As String

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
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
    ''' Goes to cod_gru, the column that Lista and its variants join to Grupos.cod_gru to show the
    ''' group name.
    ''' </summary>
    Public Property codigogru() As String
        Get
            Return _codigogru
        End Get
        Set(ByVal value As String)
            _codigogru = value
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

    ''' <summary>
    ''' Stored in codbarras, the column that ListaBarras and PesqProdBarras search.
    ''' </summary>
    Public Property CodigoBar() As String
        Get
            Return _CodigoBar
        End Get
        Set(ByVal value As String)
            _CodigoBar = value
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

    Public Property Observacao() As String
        Get
            Return _Observacao
        End Get
        Set(ByVal value As String)
            _Observacao = value
        End Set
    End Property

    Public Property Custo() As String
        Get
            Return _Custo
        End Get
        Set(ByVal value As String)
            _Custo = value
        End Set
    End Property

    Public Property Venda() As String
        Get
            Return _Venda
        End Get
        Set(ByVal value As String)
            _Venda = value
        End Set
    End Property

    Public Property Atacado() As String
        Get
            Return _Atacado
        End Get
        Set(ByVal value As String)
            _Atacado = value
        End Set
    End Property

    Public Property Icm() As String
        Get
            Return _Icm
        End Get
        Set(ByVal value As String)
            _Icm = value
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

    Public Property Ipi() As String
        Get
            Return _Ipi
        End Get
        Set(ByVal value As String)
            _Ipi = value
        End Set
    End Property

    Public Property Oim() As String
        Get
            Return _Oim
        End Get
        Set(ByVal value As String)
            _Oim = value
        End Set
    End Property

    Public Property Margem() As String
        Get
            Return _Margem
        End Get
        Set(ByVal value As String)
            _Margem = value
        End Set
    End Property

    Public Property MargemVenda() As String
        Get
            Return _MargemVenda
        End Get
        Set(ByVal value As String)
            _MargemVenda = value
        End Set
    End Property

    Public Property Locacao() As String
        Get
            Return _Locacao
        End Get
        Set(ByVal value As String)
            _Locacao = value
        End Set
    End Property

    Public Property Qtd() As String
        Get
            Return _Qtd
        End Get
        Set(ByVal value As String)
            _Qtd = value
        End Set
    End Property

    Public Property Qtdmaxima() As String
        Get
            Return _Qtdmaxima
        End Get
        Set(ByVal value As String)
            _Qtdmaxima = value
        End Set
    End Property

    Public Property Qtdminima() As String
        Get
            Return _Qtdminima
        End Get
        Set(ByVal value As String)
            _Qtdminima = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in referencia, the column that ListaRef searches by prefix.
    ''' </summary>
    Public Property referencia() As String
        Get
            Return _referencia
        End Get
        Set(ByVal value As String)
            _referencia = value
        End Set
    End Property

    Public Property Cadastro() As String
        Get
            Return _Cadastro
        End Get
        Set(ByVal value As String)
            _Cadastro = value
        End Set
    End Property

    Public Property Campo1() As String
        Get
            Return _Campo1
        End Get
        Set(ByVal value As String)
            _Campo1 = value
        End Set
    End Property

    Public Property Campo2() As String
        Get
            Return _Campo2
        End Get
        Set(ByVal value As String)
            _Campo2 = value
        End Set
    End Property

    Public Property Campo3() As String
        Get
            Return _Campo3
        End Get
        Set(ByVal value As String)
            _Campo3 = value
        End Set
    End Property

    Public Property FormaCalculo() As String
        Get
            Return _FormaCalculo
        End Get
        Set(ByVal value As String)
            _FormaCalculo = value
        End Set
    End Property

    Public Property Cod_Aux() As String
        Get
            Return _Cod_Aux
        End Get
        Set(ByVal value As String)
            _Cod_Aux = value
        End Set
    End Property

    Public Property TProduto() As String
        Get
            Return _TProduto
        End Get
        Set(ByVal value As String)
            _TProduto = value
        End Set
    End Property

    Public Property cod_ncm() As String
        Get
            Return _cod_ncm
        End Get
        Set(ByVal value As String)
            _cod_ncm = value
        End Set
    End Property

    Public Property indncm() As String
        Get
            Return _indncm
        End Get
        Set(ByVal value As String)
            _indncm = value
        End Set
    End Property

    Public Property CAProd() As String
        Get
            Return _CAProd
        End Get
        Set(ByVal value As String)
            _CAProd = value
        End Set
    End Property

    Public Property EstoqueNeg() As String
        Get
            Return _EstoqueNeg
        End Get
        Set(ByVal value As String)
            _EstoqueNeg = value
        End Set
    End Property

    Public Property CFOP() As String
        Get
            Return _CFOP
        End Get
        Set(ByVal value As String)
            _CFOP = value
        End Set
    End Property

    Public Property DataInic() As String
        Get
            Return _DataInic
        End Get
        Set(ByVal value As String)
            _DataInic = value
        End Set
    End Property

    Public Property Datafinal() As String
        Get
            Return _Datafinal
        End Get
        Set(ByVal value As String)
            _Datafinal = value
        End Set
    End Property


    ''' <summary>
    ''' Product list for the register, by description prefix. Columns by position: codigo, Grupo
    ''' (group name), referencia, descricao, Und, qtd, Custo, venda, Margem, estatus.
    ''' </summary>
    Public Function Lista(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Produtos.codigo, ISNULL(Grupos.grupo, '') AS Grupo, Produtos.referencia, Produtos.descricao, Produtos.unidade AS Und, ")
        strSQL.Append(" Produtos.qtd, Produtos.custo AS Custo, Produtos.venda, Produtos.margem AS Margem, Produtos.estatus ")
        ' LEFT JOIN keeps products with no group or with a cod_gru missing from Grupos. The ISNULL
        ' in the SELECT turns their missing group name into an empty string.
        strSQL.Append(" FROM Produtos LEFT JOIN Grupos ON Grupos.cod_gru = Produtos.cod_gru ")
        strSQL.Append(" WHERE Produtos.descricao LIKE @pesquisa ORDER BY Produtos.descricao ")

        Dim lObjBanco As New ClConBanco
        ' Prefix search: "para" becomes "para%" and lists every description starting with it. A
        ' blank argument becomes "%" and lists the whole table, ordered by description.
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@pesquisa", Trim(strDescricao) & "%"))

    End Function

    ''' <summary>
    ''' The list for access levels below 3: same search as Lista, without cost and margin.
    ''' </summary>
    Public Function ListaRestrita(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        ' Eight columns here: codigo, Grupo, referencia, descricao, Und, qtd, venda, estatus. So
        ' venda sits at index 6 and estatus at 7, against 7 and 9 in Lista. A grid read by
        ' position must know which list it got.
        strSQL.Append(" SELECT Produtos.codigo, ISNULL(Grupos.grupo, '') AS Grupo, Produtos.referencia, Produtos.descricao, Produtos.unidade AS Und, ")
        strSQL.Append(" Produtos.qtd, Produtos.venda, Produtos.estatus ")
        strSQL.Append(" FROM Produtos LEFT JOIN Grupos ON Grupos.cod_gru = Produtos.cod_gru ")
        strSQL.Append(" WHERE Produtos.descricao LIKE @pesquisa ORDER BY Produtos.descricao ")

        Dim lObjBanco As New ClConBanco
        ListaRestrita = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@pesquisa", Trim(strDescricao) & "%"))

    End Function

    ''' <summary>
    ''' Same columns as Lista, searched by barcode prefix.
    ''' </summary>
    Public Function ListaBarras(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Produtos.codigo, ISNULL(Grupos.grupo, '') AS Grupo, Produtos.referencia, Produtos.descricao, Produtos.unidade AS Und, ")
        strSQL.Append(" Produtos.qtd, Produtos.custo AS Custo, Produtos.venda, Produtos.margem AS Margem, Produtos.estatus ")
        strSQL.Append(" FROM Produtos LEFT JOIN Grupos ON Grupos.cod_gru = Produtos.cod_gru ")
        ' Only the WHERE column differs from Lista. The result is still ordered by description,
        ' not by barcode.
        strSQL.Append(" WHERE Produtos.codbarras LIKE @pesquisa ORDER BY Produtos.descricao ")

        Dim lObjBanco As New ClConBanco
        ListaBarras = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@pesquisa", Trim(strDescricao) & "%"))

    End Function

    ''' <summary>
    ''' Same columns as Lista, searched by reference prefix.
    ''' </summary>
    Public Function ListaRef(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Produtos.codigo, ISNULL(Grupos.grupo, '') AS Grupo, Produtos.referencia, Produtos.descricao, Produtos.unidade AS Und, ")
        strSQL.Append(" Produtos.qtd, Produtos.custo AS Custo, Produtos.venda, Produtos.margem AS Margem, Produtos.estatus ")
        strSQL.Append(" FROM Produtos LEFT JOIN Grupos ON Grupos.cod_gru = Produtos.cod_gru ")
        ' The match is on referencia, with the same trimmed-prefix rule as Lista, so a blank
        ' argument lists every product.
        strSQL.Append(" WHERE Produtos.referencia LIKE @pesquisa ORDER BY Produtos.descricao ")

        Dim lObjBanco As New ClConBanco
        ListaRef = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@pesquisa", Trim(strDescricao) & "%"))

    End Function

    ''' <summary>
    ''' Product search of the order screen, by description prefix. Positions 2 descricao, 4 venda
    ''' and 5 codigo are read by index.
    ''' </summary>
    Public Function PesquisaItem(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        ' No join here, so a product's group plays no part. The order of this SELECT list fixes
        ' the indexes the order screen reads, with unidade at 0, Referencia at 1 and qtd at 3.
        strSQL.Append(" SELECT unidade, referencia AS Referencia, descricao, qtd, venda, codigo ")
        strSQL.Append(" FROM Produtos ")
        strSQL.Append(" WHERE descricao LIKE @pesquisa ORDER BY descricao ")

        Dim lObjBanco As New ClConBanco
        PesquisaItem = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@pesquisa", Trim(strDescricao) & "%"))

    End Function

    ''' <summary>
    ''' The whole product row by its code.
    ''' </summary>
    Public Function PesqProd(ByVal strCodigo As String) As System.Data.SqlClient.SqlDataReader

        ' select * hands back every column of Produtos in the table's own order, so a reader
        ' indexed by position follows the schema.
        Dim strSQL As String = _
        "select * from Produtos where codigo = @codigo"

        Dim lObjBanco As New ClConBanco
        ' Gravar's comment shows codigo is an identity, so SQL Server converts the trimmed text to
        ' a number for the comparison. Text that is not a number makes the query fail instead of
        ' returning no row.
        PesqProd = lObjBanco.RetornaDataReader(strSQL, New SqlParameter("@codigo", Trim(strCodigo)))

    End Function

    ''' <summary>
    ''' The whole product row by its barcode.
    ''' </summary>
    Public Function PesqProdBarras(ByVal strCodigo As String) As System.Data.SqlClient.SqlDataReader

        Dim strSQL As String = _
        "select * from Produtos where codbarras = @codbarras"

        Dim lObjBanco As New ClConBanco
        ' Exact match on the trimmed barcode. If two products share a barcode, both rows come back
        ' and the first Read gets whichever the server returns first.
        PesqProdBarras = lObjBanco.RetornaDataReader(strSQL, New SqlParameter("@codbarras", Trim(strCodigo)))

    End Function

    ''' <summary>
    ''' Approximate tax rate of an NCM code, read by callers as impost1 (a percentage).
    ''' </summary>
    Public Function PesqNCM(ByVal strNcm As String) As System.Data.SqlClient.SqlDataReader

        Dim strSQL As String = _
        "select cod_ncm, impost1 from NCM where cod_ncm = @cod_ncm"

        Dim lObjBanco As New ClConBanco
        ' An NCM code not in the table gives no row, so the first Read must succeed before impost1
        ' is taken.
        PesqNCM = lObjBanco.RetornaDataReader(strSQL, New SqlParameter("@cod_ncm", Trim(strNcm)))

    End Function

    Public Sub Excluir(ByVal strCodigo As String)

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" DELETE FROM Produtos ")
        strSQL.Append(" WHERE codigo = @codigo ")

        Dim lObjBanco As New ClConBanco
        ' Only the Produtos row is removed. Purchase and order items that point to this code are
        ' not touched by this statement.
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(strCodigo)))

    End Sub

    ''' <summary>
    ''' Inserts a product; codigo is an identity, so the Codigo property ("0") is not written and
    ''' takes the new code after the insert.
    ''' </summary>
    Public Sub Gravar()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO Produtos ")
        strSQL.Append(" (descricao, cod_gru, unidade, codbarras, estatus, observacao, custo, venda, atacado, icm, iss, ipi, oim, ")
        strSQL.Append(" margem, margemvenda, locacao, qtd, qtdmaxima, qtdminima, referencia, cadastro, campo1, campo2, campo3, ")
        strSQL.Append(" formacalculo, cod_aux, tproduto, cod_ncm, indncm, caprod, estoqueneg, cfop) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@descricao, @cod_gru, @unidade, @codbarras, @estatus, @observacao, @custo, @venda, @atacado, @icm, @iss, @ipi, @oim, ")
        strSQL.Append(" @margem, @margemvenda, @locacao, @qtd, @qtdmaxima, @qtdminima, @referencia, @cadastro, @campo1, @campo2, @campo3, ")
        strSQL.Append(" @formacalculo, @cod_aux, @tproduto, @cod_ncm, @indncm, @caprod, @estoqueneg, @cfop) ")
        ' SCOPE_IDENTITY in the same batch returns the identity made by this insert, not one made
        ' by a trigger or by another connection. The alias codigo is the name the
        ' Rows(0)("codigo") read below expects.
        strSQL.Append(" ; SELECT SCOPE_IDENTITY() AS codigo ")

        Dim lObjBanco As New ClConBanco
        ' RetornaDataSet runs the whole batch, and the single row of the trailing SELECT carries
        ' the new code. SCOPE_IDENTITY gives a decimal, which is stored in the String field as its
        ' text, so 157 becomes "157". Text columns go as they are, numbers through
        ' ClConBanco.Numero, and cadastro through CDate.
        _Codigo = lObjBanco.RetornaDataSet(strSQL.ToString, _
            New SqlParameter("@descricao", _Descricao), _
            New SqlParameter("@cod_gru", _codigogru), _
            New SqlParameter("@unidade", _Unidade), _
            New SqlParameter("@codbarras", _CodigoBar), _
            New SqlParameter("@estatus", _estatus), _
            New SqlParameter("@observacao", _Observacao), _
            New SqlParameter("@custo", ClConBanco.Numero(_Custo)), _
            New SqlParameter("@venda", ClConBanco.Numero(_Venda)), _
            New SqlParameter("@atacado", ClConBanco.Numero(_Atacado)), _
            New SqlParameter("@icm", ClConBanco.Numero(_Icm)), _
            New SqlParameter("@iss", ClConBanco.Numero(_Iss)), _
            New SqlParameter("@ipi", ClConBanco.Numero(_Ipi)), _
            New SqlParameter("@oim", ClConBanco.Numero(_Oim)), _
            New SqlParameter("@margem", ClConBanco.Numero(_Margem)), _
            New SqlParameter("@margemvenda", ClConBanco.Numero(_MargemVenda)), _
            New SqlParameter("@locacao", ClConBanco.Numero(_Locacao)), _
            New SqlParameter("@qtd", ClConBanco.Numero(_Qtd)), _
            New SqlParameter("@qtdmaxima", ClConBanco.Numero(_Qtdmaxima)), _
            New SqlParameter("@qtdminima", ClConBanco.Numero(_Qtdminima)), _
            New SqlParameter("@referencia", _referencia), _
            New SqlParameter("@cadastro", CDate(_Cadastro)), _
            New SqlParameter("@campo1", ClConBanco.Numero(_Campo1)), _
            New SqlParameter("@campo2", ClConBanco.Numero(_Campo2)), _
            New SqlParameter("@campo3", ClConBanco.Numero(_Campo3)), _
            New SqlParameter("@formacalculo", _FormaCalculo), _
            New SqlParameter("@cod_aux", _Cod_Aux), _
            New SqlParameter("@tproduto", _TProduto), _
            New SqlParameter("@cod_ncm", _cod_ncm), _
            New SqlParameter("@indncm", ClConBanco.Numero(_indncm)), _
            New SqlParameter("@caprod", _CAProd), _
            New SqlParameter("@estoqueneg", _EstoqueNeg), _
            New SqlParameter("@cfop", _CFOP)).Tables(0).Rows(0)("codigo")

    End Sub

    ''' <summary>
    ''' Updates the product found by Codigo. Stock (qtd, locacao; locked on the screen while
    ''' editing), the registration date, and the columns the screen never loads (ipi, oim,
    ''' margemvenda, campo1, campo2, indncm; always sent as 0) are left as stored.
    ''' </summary>
    Public Sub Alterar()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Produtos SET ")
        strSQL.Append(" descricao = @descricao, cod_gru = @cod_gru, unidade = @unidade, codbarras = @codbarras, ")
        strSQL.Append(" estatus = @estatus, observacao = @observacao, custo = @custo, venda = @venda, atacado = @atacado, ")
        strSQL.Append(" icm = @icm, iss = @iss, margem = @margem, qtdmaxima = @qtdmaxima, qtdminima = @qtdminima, ")
        strSQL.Append(" referencia = @referencia, formacalculo = @formacalculo, cod_aux = @cod_aux, tproduto = @tproduto, ")
        strSQL.Append(" cod_ncm = @cod_ncm, caprod = @caprod, estoqueneg = @estoqueneg, cfop = @cfop, campo3 = @campo3 ")
        strSQL.Append(" WHERE codigo = @codigo ")

        Dim lObjBanco As New ClConBanco
        ' Values go in the same order as the SET list names them, with @codigo last and trimmed.
        ' An unknown Codigo matches no row, and the count ExecutaComando returns is not looked at
        ' here.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@descricao", _Descricao), _
            New SqlParameter("@cod_gru", _codigogru), _
            New SqlParameter("@unidade", _Unidade), _
            New SqlParameter("@codbarras", _CodigoBar), _
            New SqlParameter("@estatus", _estatus), _
            New SqlParameter("@observacao", _Observacao), _
            New SqlParameter("@custo", ClConBanco.Numero(_Custo)), _
            New SqlParameter("@venda", ClConBanco.Numero(_Venda)), _
            New SqlParameter("@atacado", ClConBanco.Numero(_Atacado)), _
            New SqlParameter("@icm", ClConBanco.Numero(_Icm)), _
            New SqlParameter("@iss", ClConBanco.Numero(_Iss)), _
            New SqlParameter("@margem", ClConBanco.Numero(_Margem)), _
            New SqlParameter("@qtdmaxima", ClConBanco.Numero(_Qtdmaxima)), _
            New SqlParameter("@qtdminima", ClConBanco.Numero(_Qtdminima)), _
            New SqlParameter("@referencia", _referencia), _
            New SqlParameter("@formacalculo", _FormaCalculo), _
            New SqlParameter("@cod_aux", _Cod_Aux), _
            New SqlParameter("@tproduto", _TProduto), _
            New SqlParameter("@cod_ncm", _cod_ncm), _
            New SqlParameter("@caprod", _CAProd), _
            New SqlParameter("@estoqueneg", _EstoqueNeg), _
            New SqlParameter("@cfop", _CFOP), _
            New SqlParameter("@campo3", ClConBanco.Numero(_Campo3)), _
            New SqlParameter("@codigo", Trim(_Codigo)))

    End Sub

    ''' <summary>
    ''' Issues the quantity in Locacao (the callers' carrier for the amount) from the stock qtd.
    ''' AcertaLocProduto follows every call.
    ''' </summary>
    Public Sub BaixaEst()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        ' The subtraction runs in SQL Server on the stored value. qtd may go below zero: 2 in
        ' stock minus a Locacao of "5" leaves -3, which AcertaLocProduto then settles.
        strSQL.Append(" UPDATE Produtos SET qtd = qtd - @quantidade ")
        strSQL.Append(" WHERE codigo = @codigo ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@quantidade", ClConBanco.Numero(_Locacao)), _
            New SqlParameter("@codigo", Trim(_Codigo)))

    End Sub

    ''' <summary>
    ''' Reverse of BaixaEst: the quantity in Locacao goes back to qtd.
    ''' </summary>
    Public Sub DevolEst()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        ' Same shape as BaixaEst with the sign turned. A qtd of -3 plus a Locacao of "5" gives 2.
        strSQL.Append(" UPDATE Produtos SET qtd = qtd + @quantidade ")
        strSQL.Append(" WHERE codigo = @codigo ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@quantidade", ClConBanco.Numero(_Locacao)), _
            New SqlParameter("@codigo", Trim(_Codigo)))

    End Sub

    ''' <summary>
    ''' When qtd went below zero, the shortfall is covered from locacao as far as it goes (the
    ''' order screen counts qtd + locacao as available). The sum does not change, and a second
    ''' call does nothing.
    ''' </summary>
    Public Sub AcertaLocProduto(ByVal strCodigo As String)

        ' One connection object serves both statements, which run one after the other as separate
        ' commands.
        Dim lObjBanco As New ClConBanco
        Dim strSQL As System.Text.StringBuilder

        ' locacao covers the whole shortfall.
        strSQL = New StringBuilder
        ' The SET expressions read the values from before the update, so locacao + qtd uses the
        ' old qtd. With qtd -3 and locacao 5, locacao + qtd = 2 >= 0, so locacao becomes 2 and qtd
        ' becomes 0.
        strSQL.Append(" UPDATE Produtos SET locacao = locacao + qtd, qtd = 0 ")
        strSQL.Append(" WHERE codigo = @codigo AND qtd < 0 AND locacao + qtd >= 0 ")
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(strCodigo)))

        ' locacao covers part of it.
        strSQL = New StringBuilder
        ' Must run second. After the first statement qtd is 0, so this WHERE no longer matches.
        ' With qtd -3 and locacao 1, the first test fails (1 - 3 < 0), and here qtd becomes -2 and
        ' locacao 0. Run first, it would turn qtd -3, locacao 5 into qtd 2, locacao 0.
        strSQL.Append(" UPDATE Produtos SET qtd = qtd + locacao, locacao = 0 ")
        strSQL.Append(" WHERE codigo = @codigo AND qtd < 0 AND locacao > 0 ")
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@codigo", Trim(strCodigo)))

    End Sub

    ''' <summary>
    ''' Purchases (Entradas: Compra and its items Det_Compra) of product Codigo dated from DataInic
    ''' to Datafinal, both days included: Pedido (purchase number), Data, qtd, observacao.
    ''' </summary>
    Public Function ListaComProd(ByVal strDescricao As String) As System.Data.DataSet

        ' The argument is not used. The product and the period come from Codigo, DataInic and
        ' Datafinal.
        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Compra.numCompra AS Pedido, Compra.data AS Data, Det_Compra.qtd, Det_Compra.observacao ")
        strSQL.Append(" FROM Det_Compra INNER JOIN Compra ON Compra.numCompra = Det_Compra.numCompra ")
        strSQL.Append(" WHERE Det_Compra.cod_pro = @codigo AND Compra.data >= @inicio AND Compra.data < @fim ")
        strSQL.Append(" ORDER BY Compra.data, Compra.numCompra ")

        Dim lObjBanco As New ClConBanco
        ' @fim is midnight of the day after Datafinal and is compared with <, so the whole last
        ' day counts. A Datafinal of day 10 gives @fim day 11 at 00:00, so a purchase at 18:30 on
        ' day 10 is listed. .Date drops any time given with DataInic.
        ListaComProd = lObjBanco.RetornaDataSet(strSQL.ToString, _
            New SqlParameter("@codigo", Trim(_Codigo)), _
            New SqlParameter("@inicio", CDate(_DataInic).Date), _
            New SqlParameter("@fim", CDate(_Datafinal).Date.AddDays(1)))

    End Function

    ''' <summary>
    ''' Sales (Saidas) of product Codigo in closed orders (estatus 'P') dated from DataInic to
    ''' Datafinal: Pedido, Data, qtd, observacao (the item note).
    ''' </summary>
    Public Function ListaVenProd(ByVal strDescricao As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Pedido.numPedido AS Pedido, Pedido.data AS Data, Det_Pedido.qtd, Det_Pedido.observacao ")
        strSQL.Append(" FROM Det_Pedido INNER JOIN Pedido ON Pedido.numPedido = Det_Pedido.numPedido ")
        ' Only closed orders count. Quotes ("O") and cancelled orders ("C") are left out, so a
        ' sale shows up here only once its order is in "P".
        strSQL.Append(" WHERE Det_Pedido.cod_pro = @codigo AND Pedido.estatus = 'P' AND Pedido.data >= @inicio AND Pedido.data < @fim ")
        strSQL.Append(" ORDER BY Pedido.data, Pedido.numPedido ")

        Dim lObjBanco As New ClConBanco
        ' Same period rule as ListaComProd: from the start of DataInic's day up to the end of
        ' Datafinal's day.
        ListaVenProd = lObjBanco.RetornaDataSet(strSQL.ToString, _
            New SqlParameter("@codigo", Trim(_Codigo)), _
            New SqlParameter("@inicio", CDate(_DataInic).Date), _
            New SqlParameter("@fim", CDate(_Datafinal).Date.AddDays(1)))

    End Function

    ''' <summary>
    ''' The screen's choice for periods starting within the last 60 days. There is no view in
    ''' the schema, so it reads the same tables as ListaVenProd.
    ''' </summary>
    Public Function ListaVenProdvw(ByVal strDescricao As String) As System.Data.DataSet

        ' The argument is passed on and, as in ListaVenProd, ignored. The result is identical to
        ' ListaVenProd for any period.
        ListaVenProdvw = ListaVenProd(strDescricao)

    End Function

End Class
