Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports PrivoVia

''' <summary>The order screen's jobs, through its own handlers as a user drives them.</summary>
<Collection("Banco")>
Public Class PedidoTestes
    Implements IDisposable

    ''' <summary>
    ''' The order window under test. The constructor opens it for each test, and Dispose closes it
    ''' if it is still open.
    ''' </summary>
    Private tela As Pedido

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test: access level 5,
    ''' no order lock, and the three payment forms.
    ''' </summary>
    Public Sub New()
        Formularios.Login.wAcesso = "5"
        Formularios.Login.wBloqPe = ""
        ' Deleting codes 71 to 73 first makes the insert repeatable. 71 is an active sale form, 72
        ' is inactive and 73 is an active purchase form ('C'), so only 71 should reach cmbForma.
        Executa("DELETE FROM FormaPgto WHERE codigo IN (71, 72, 73); INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma) " &
              "VALUES (71, 'Dinheiro Ped', 'A', 'V'), (72, 'Inativa Ped', 'I', 'V'), (73, 'Compra Ped', 'A', 'C')")
        Abre()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Some tests close the window themselves, and cancelling an order disposes it, hence the
        ' check.
        If Not tela.IsDisposed Then tela.Close()
    End Sub

    Private Sub Abre()
        ' The default instance is recreated after it is closed, so calling Abre after Close gives
        ' a window that loads everything again.
        tela = Global.PrivoVia.My.MyProject.Forms.Pedido
        tela.Show()
    End Sub

    ''' <summary>@n as the given order or product number (as text).</summary>
    Private Shared Function ParN(ByVal numero As String) As SqlParameter
        Return New SqlParameter("@n", numero)
    End Function

    ''' <summary>A product with 10% (margemvenda) off each unit above qtdminima, up to three times it.</summary>
    Private Shared Function NovoProduto(ByVal descricao As String, ByVal venda As Decimal, Optional ByVal minima As Decimal = 1000,
                                        Optional ByVal calculo As String = "0", Optional ByVal campo3 As Decimal = 0) As String
        ' Every product starts with 100 in stock. qtdminima defaults to 1000, so ordinary
        ' quantities get no tier discount, and margemvenda 10 is the 10% tier.
        Executa("INSERT INTO Produtos (descricao, unidade, venda, qtd, qtdminima, margemvenda, formacalculo, campo3) " &
              "VALUES (@d, 'UN', @v, 100, @m, 10, @f, @c3)", New SqlParameter("@d", descricao), New SqlParameter("@v", venda),
              New SqlParameter("@m", minima), New SqlParameter("@f", calculo), New SqlParameter("@c3", campo3))
        ' The highest code is taken as the product just inserted.
        Return CStr(Valor("SELECT MAX(codigo) FROM Produtos"))
    End Function

    Private Shared Sub NovoCliente(ByVal nome As String, ByVal cpf As String, ByVal credito As Decimal)
        Executa("INSERT INTO cliente (Nome, cpf_cnpj, credito, endereco, bairro) VALUES (@n, @c, @cr, 'Rua A, 1', 'Centro')",
              New SqlParameter("@n", nome), New SqlParameter("@c", cpf), New SqlParameter("@cr", credito))
    End Sub

    ''' <summary>A new registered customer's new order of qtd of a new product, the customer picked by CPF.</summary>
    Private Function PedidoDoCliente(ByVal nome As String, ByVal cpf As String, ByVal produto As String, ByVal preco As Decimal,
                                     ByVal qtd As String, Optional ByVal credito As Decimal = 0) As String
        ' The customer exists before the order is made, and is then picked by CPF with Enter once
        ' the item is in.
        NovoCliente(nome, cpf, credito)
        PedidoDoCliente = NovoPedido(NovoProduto(produto, preco), qtd)
        tela.mskCPF.Text = cpf
        Enter(tela.mskCPF)
    End Function

    Private Shared Sub Enter(ByVal c As Control)
        ' Enter reaches the handlers as a KeyPress of character 13 raised on the control.
        Dispara(c, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>A key press (the box's own KeyPress runs first), then the text.</summary>
    Private Shared Sub Digita(ByVal c As Control, ByVal texto As String)
        ' The last character is raised as a key first, and the text is set after it, so a handler
        ' that filters keys sees the key before the final text is in the box.
        Dispara(c, "OnKeyPress", New KeyPressEventArgs(texto.Last()))
        c.Text = texto
    End Sub

    ''' <summary>Presses the button answering Yes to every message box and resposta to an InputBox.</summary>
    Private Shared Function Clica(ByVal b As Button, Optional ByVal resposta As String = Nothing) As List(Of String)
        Return Responde(DialogResult.Yes, resposta, Sub() Formularios.Clica(b))
    End Function

    ''' <summary>A new order (number 0 and Enter), with one item of each (code, quantity) pair.</summary>
    Private Function NovoPedido(ByVal ParamArray itens() As String) As String
        ' Order number 0 followed by Enter starts a new order; the box then holds the new number,
        ' which is returned.
        tela.txtPedido.Text = "0"
        Enter(tela.txtPedido)
        ' itens must hold (code, quantity) pairs, read two at a time; each pair becomes one item.
        For i As Integer = 0 To itens.Length - 1 Step 2
            PoeItem(itens(i), itens(i + 1))
        Next
        Return tela.txtPedido.Text
    End Function

    ''' <summary>Product code and quantity typed, then Enter in the item note.</summary>
    Private Sub PoeItem(ByVal codigo As String, ByVal qtd As String)
        tela.txtCodigo.Text = codigo
        Digita(tela.txtQtd, qtd)
        ' Validating is raised after the quantity is typed so that the item's values are worked
        ' out before Enter in the note saves it with Yes to every box.
        Dispara(tela.txtQtd, "OnValidating", New CancelEventArgs())
        Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtObservacao))
    End Sub

    Private Function Reabre(ByVal numero As String) As List(Of String)
        ' Closing and reopening makes the window load the order from the database, as a user
        ' opening it later would.
        tela.Close()
        Abre()
        tela.txtPedido.Text = numero
        Return Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtPedido))
    End Function

    ''' <summary>Fechar Evento, then one payment in form 71 of the amount typed; the messages of
    ''' the payment.</summary>
    Private Function FechaEPaga(ByVal pago As String) As List(Of String)
        Clica(tela.btnFechar)
        ' The entries read as code, two spaces, then the form's name.
        tela.cmbForma.SelectedItem = "71  Dinheiro Ped"
        Enter(tela.cmbForma)
        tela.txtValPago.Focus()
        tela.txtValPago.Text = pago
        Return Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtValPago))
    End Function

    ''' <summary>Runs the step while the database refuses every acao (INSERT, UPDATE) on tabela.</summary>
    Private Shared Sub Recusa(ByVal acao As String, ByVal tabela As String, ByVal passo As Action)
        ' While the trigger exists, each such statement fails with the text 'recusado', which the
        ' screen has to show. Finally drops it so that it never outlives the step.
        Executa("CREATE TRIGGER recusa BEFORE " & acao & " ON " & tabela & " BEGIN SELECT RAISE(ABORT, 'recusado'); END")
        Try
            passo()
        Finally
            Executa("DROP TRIGGER recusa")
        End Try
    End Sub

    ''' <summary>Runs the step with the database out of reach.</summary>
    Private Shared Sub SemBanco(ByVal passo As Action)
        Dim conexao As String = Formularios.Login.wcxbanco
        ' PortaLivre supplies a port with no server behind it; Connect Timeout=2 keeps each failed
        ' attempt short.
        Formularios.Login.wcxbanco = "Server=127.0.0.1," & PortaLivre() & ";user id=sa;pwd=SENHA_SA;Connect Timeout=2"
        Try
            passo()
        Finally
            ' The real connection string is restored even if the step throws.
            Formularios.Login.wcxbanco = conexao
        End Try
    End Sub

    <Fact>
    Public Sub AbreComFormasAtivasDeVendaEProcuraProduto()
        ' Of the three forms inserted, only 71 appears: 72 is inactive and 73 is a purchase form.
        Assert.Equal({"71  Dinheiro Ped"}, tela.cmbForma.Items.Cast(Of String).Where(Function(f) f.EndsWith(" Ped")))
        Dim cod As String = NovoProduto("PROCURA ARGAMASSA", 12.5D)
        NovoPedido()
        ' Typing the start of a description is enough to pick the product; its code and its unit
        ' price of 12,50 come onto the screen.
        Digita(tela.txtProduto, "PROCURA ARG")
        Assert.Equal(cod, tela.txtCodigo.Text)
        Assert.Equal("12,50", tela.lblValUni.Text)
    End Sub

    <Fact>
    Public Sub NovoPedidoGravaOrcamento()
        tela.txtEvento.Text = "Festa Novo"
        Dim n As String = NovoPedido()
        ' A new order's number also appears as its contract number, and the order is saved as a
        ' quote, estatus O.
        Assert.Equal(n, tela.txtContrato.Text)
        Assert.Equal("O", Valor("SELECT estatus FROM Pedido WHERE numPedido = @n", ParN(n)))
        Assert.Equal("Festa Novo", Valor("SELECT evento FROM Pedido WHERE numPedido = @n", ParN(n)))
        Reabre(n)   ' reopened with no item yet, it stays a quote
        Assert.Equal("O", Valor("SELECT estatus FROM Pedido WHERE numPedido = @n", ParN(n)))
    End Sub

    <Fact>
    Public Sub PedidoReabertoCarregaEBloqueia()
        NovoCliente("Cliente Sem Documento", "", 0D)
        Dim cod As String = NovoProduto("REABRE TELHA", 3D)
        tela.dtpDatEntrega.Value = Date.Today.AddDays(3)
        tela.txtEvento.Text = "Festa Reabre"
        Dim n As String = NovoPedido()
        tela.txtNome.Text = "Reabre Cliente"
        PoeItem(cod, "4")
        ' With wBloqPe set to "S", reopening marks the order as open. A second window is then
        ' refused, and Sair clears PedidoAbre afterwards.
        Formularios.Login.wBloqPe = "S"
        Reabre(n)
        Assert.Equal("Reabre Cliente", tela.txtNome.Text)
        Assert.Equal("Festa Reabre", tela.txtEvento.Text)
        Assert.Equal(Date.Today.AddDays(3), tela.dtpDatEntrega.Value.Date)
        ' One item of 4 at 3,00 gives 12,00.
        Assert.Equal("12,00", tela.lblTotalNota.Text)
        Dim segunda As New Pedido()
        segunda.Show()
        segunda.txtPedido.Text = n
        Assert.Equal({"Pedido já esta Aberto"}, Responde(DialogResult.Yes, Nothing, Sub() Enter(segunda.txtPedido)))
        Formularios.Clica(tela.btnSair)
        Assert.Equal("", Valor("SELECT PedidoAbre FROM Pedido WHERE numPedido = @n", ParN(n)))
    End Sub

    <Fact>
    Public Sub ClientePorCpfOuPeloNome()
        NovoCliente("Zuleica Cpf", "111.222.333-44", 40D)
        NovoPedido()
        tela.mskCPF.Text = "111.222.333-44"
        Enter(tela.mskCPF)
        Assert.Equal("Zuleica Cpf", tela.txtNome.Text)
        Assert.Equal(40D, CDec(tela.lblCredito.Text))
        tela.mskCPF.Text = ""
        tela.txtNome.Text = "Zuleica"
        ' A partial name and a double-click on the list bring the registered CPF and the
        ' neighbourhood.
        Dispara(tela.dgv, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("111.222.333-44", tela.mskCPF.Text)
        Assert.Equal("Centro", tela.txtBairro.Text)
    End Sub

    ''' <summary>A registered customer picked by CPF or from the list brings his own city, and
    ''' closing the order keeps it in his record.</summary>
    <Fact>
    Public Sub CidadeDoClienteVemDoCadastroEFicaAoFechar()
        Executa("INSERT INTO cliente (Nome, cpf_cnpj, endereco, bairro, cidade) VALUES ('Cliente Carioca', '555.666.777-81', 'Rua B, 2', 'Lapa', 'RIO DE JANEIRO')")
        NovoPedido(NovoProduto("CIDADE TELHA", 5D), "2")
        tela.mskCPF.Text = "555.666.777-81"
        Enter(tela.mskCPF)
        Assert.Equal("RIO DE JANEIRO", tela.txtCidade.Text)
        ' The city is cleared before picking from the list, so its return shows it comes from the
        ' record and not from the earlier CPF lookup.
        tela.txtCidade.Text = ""
        tela.txtNome.Text = "Cliente Carioc"
        Dispara(tela.dgv, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("RIO DE JANEIRO", tela.txtCidade.Text)
        Clica(tela.btnFechar)
        Assert.Equal("RIO DE JANEIRO", Valor("SELECT cidade FROM cliente WHERE cpf_cnpj = '555.666.777-81'"))
    End Sub

    <Fact>
    Public Sub FatoresDaFormaDeCalculoDaoAQuantidade()
        NovoProduto("FATOR PISO", 1D, 1000, "1")
        NovoProduto("FATOR CAIXA", 1D, 1000, "6", 2.5D)
        NovoPedido()
        Digita(tela.txtProduto, "FATOR PISO")
        tela.txtFator1.Text = "4"
        tela.txtFator2.Text = "2,5"
        Dispara(tela.txtFator2, "OnValidating", New CancelEventArgs())
        ' Form "1" multiplies the two factors: 4 × 2,5 = 10.
        Assert.Equal("10", tela.txtQtd.Text)
        Digita(tela.txtProduto, "FATOR CAIXA")
        tela.txtFator2.Text = "11"
        Dispara(tela.txtFator2, "OnValidating", New CancelEventArgs())
        ' Form "6" takes campo3 as the box size. 11 over 2,50 is 4,4, rounded up to 5 boxes, and 5
        ' × 2,50 = 12,5; the note names the boxes.
        Assert.Equal("12,5", tela.txtQtd.Text)
        Assert.Equal("5 Caixa de 2,50 M2", tela.txtObservacao.Text)
        ' form 2: the length over txtFator1, the measure over txtFator2; an empty factor counts as 0
        NovoProduto("FATOR VIGA", 1D, 1000, "2")
        Digita(tela.txtProduto, "FATOR VIGA")
        ' For form "2" the two factor labels change to length and measure.
        Assert.Equal({"Tam.", "Medida"}, {tela.Label25.Text, tela.Label24.Text})
        tela.txtFator1.Text = ""
        Dispara(tela.txtFator2, "OnValidating", New CancelEventArgs())
        Assert.Equal("0", tela.txtQtd.Text)
    End Sub

    <Fact>
    Public Sub ItemIncluidoComDescontoDeFaixaEAtualizaTotal()
        Dim cod As String = NovoProduto("INCLUI CIMENTO", 20D, 5)
        ' Minimum 5 and margin 10 on a price of 20: the 2 units pay the full price, while the 10
        ' units are above the minimum and get 2 off each. 2 × 20 + 10 × 18 = 220.
        Dim n As String = NovoPedido(cod, "2", cod, "10")
        Assert.Equal(2D, CDec(Valor("SELECT descontov FROM Det_Pedido WHERE numPedido = @n AND qtd = 10", ParN(n))))
        Assert.Equal("220,00", tela.lblTotalNota.Text)
        Assert.Equal(220D, CDec(Valor("SELECT valor FROM Pedido WHERE numPedido = @n", ParN(n))))
        ' a failed lookup of the next quantity is shown and leaves it no discount of the item before
        tela.txtCodigo.Text = cod
        ' With the database out of reach, the quantity lookup shows exactly one message, answered
        ' OK. The note's Enter below saves the item once the connection is back.
        Assert.Single(Responde(DialogResult.OK, Nothing, Sub() SemBanco(
            Sub()
                Digita(tela.txtQtd, "3")
                Dispara(tela.txtQtd, "OnValidating", New CancelEventArgs())
            End Sub)))
        Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtObservacao))
        ' 3 is below the minimum, and the failed lookup must not carry over the 2 off from the
        ' 10-unit item.
        Assert.Equal(0D, CDec(Valor("SELECT descontov FROM Det_Pedido WHERE numPedido = @n AND qtd = 3", ParN(n))))
        ' a quantity with decimals (5,5 over a minimum of 5) is in the first tier
        PoeItem(cod, "5,5")
        ' 5,5 is just over the minimum of 5 and already takes the 2 off.
        Assert.Equal(2D, CDec(Valor("SELECT descontov FROM Det_Pedido WHERE numPedido = @n AND qtd = 5.5", ParN(n))))
    End Sub

    <Fact>
    Public Sub ItemExcluido()
        Dim n As String = NovoPedido(NovoProduto("EXCLUI AREIA", 5D), "3")
        ' Yes to the question is followed by the success text, and the only item is removed.
        Assert.Equal({"Deseja excluir o Item? EXCLUI AREIA", "Registro excluído com sucesso"}, Clica(tela.btnExcluir))
        Assert.Equal(0D, CDec(Valor("SELECT COUNT(*) FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
    End Sub

    <Fact>
    Public Sub DescontoNoItemAbaixoDoPreco()
        Dim n As String = NovoPedido(NovoProduto("DESCITEM BLOCO", 8D), "5")
        ' A discount of 8 equals the price of 8 and is refused. 1,50 is accepted, giving (8 −
        ' 1,50) × 5 = 32,50.
        Assert.Equal({"Desconto Igual ou Superior ao Valor do Produto"}, Clica(tela.btnAlterar, "8"))
        Clica(tela.btnAlterar, "1,50")
        Assert.Equal(1.5D, CDec(Valor("SELECT descontov FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
        Assert.Equal("32,50", tela.lblTotalNota.Text)
        Clica(tela.btnAlterar)   ' Cancel keeps the discount
        Assert.Equal(1.5D, CDec(Valor("SELECT descontov FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
    End Sub

    <Fact>
    Public Sub QuantidadeDoItemAlteradaNoDuploClique()
        Dim n As String = NovoPedido(NovoProduto("QTDITEM CAL", 2D), "5")
        ' The InputBox answer "7,5" becomes the new quantity: 7,5 × 2,00 = 15,00.
        Responde(DialogResult.Yes, "7,5", Sub() Dispara(tela.dgvItens, "OnDoubleClick", EventArgs.Empty))
        Assert.Equal(7.5D, CDec(Valor("SELECT qtd FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
        Assert.Equal("15,00", tela.lblTotalNota.Text)
    End Sub

    <Fact>
    Public Sub DescontoNoPedidoAteOLimite()
        Dim n As String = NovoPedido(NovoProduto("DESCPED TELHA", 10D), "10")
        ' 25 off the 100 total is refused and descontoval stays 0. 12,5 is accepted, leaving
        ' 87,50.
        Clica(tela.btnDesconto, "25")
        Assert.Equal(0D, CDec(Valor("SELECT descontoval FROM Pedido WHERE numPedido = @n", ParN(n))))
        Clica(tela.btnDesconto, "12,5")
        Assert.Equal(12.5D, CDec(Valor("SELECT descontoval FROM Pedido WHERE numPedido = @n", ParN(n))))
        Assert.Equal("87,50", tela.lblTotalNota.Text)
    End Sub

    <Fact>
    Public Sub CreditoDoClienteViraDesconto()
        Dim n As String = PedidoDoCliente("Cliente Credito", "999.888.777-66", "CRED PEDRA", 10D, "5", 30D)
        ' 5 × 10 = 50, less the customer's credit of 30, gives 20,00, and the credit in the record
        ' drops to 0.
        Clica(tela.btnCred)
        Assert.Equal("20,00", tela.lblTotalNota.Text)
        Assert.Equal(0D, CDec(Valor("SELECT credito FROM cliente WHERE cpf_cnpj = '999.888.777-66'")))
    End Sub

    <Fact>
    Public Sub AtualizaGravaPedidoECliente()
        Dim n As String = NovoPedido()
        tela.txtNome.Text = "Cliente Atualiza"
        tela.mskCPF.Text = "123.123.123-12"
        tela.cmbCondicao.SelectedItem = "30/60"
        ' The first press saves the payment terms on the order. The second, after the
        ' neighbourhood is typed, saves the customer, whose name the check expects in capitals.
        Formularios.Clica(tela.btnAtualiza)
        Assert.Equal("30/60", Valor("SELECT condicao FROM Pedido WHERE numPedido = @n", ParN(n)))
        tela.txtBairro.Text = "Lapa"
        Formularios.Clica(tela.btnAtualiza)
        Assert.Equal("CLIENTE ATUALIZA", Valor("SELECT Nome FROM cliente WHERE cpf_cnpj = '123.123.123-12' AND bairro = 'Lapa'"))
    End Sub

    <Fact>
    Public Sub FecharEPagarFechaPedidoBaixaEstoqueEProgramaEntrega()
        Dim cod As String = NovoProduto("PAGA TIJOLO", 2.5D)
        Dim n As String = NovoPedido(cod, "10")
        tela.mskCPF.Text = "321.321.321-32"
        ' 10 × 2,50 = 25 and 30 is paid, so the change is 5 in both Caixa and Label4. The stock
        ' goes from 100 to 90, and a delivery of the 10 is programmed.
        FechaEPaga("30,00")
        Assert.Equal(5D, CDec(Valor("SELECT troco FROM Caixa WHERE numpedido = @n AND formapgto = 71", ParN(n))))
        Assert.Equal(5D, CDec(tela.Label4.Text.Replace("R$", "")))
        Assert.Equal("P", Valor("SELECT estatus FROM Pedido WHERE numPedido = @n", ParN(n)))
        Assert.Equal(90D, CDec(Valor("SELECT qtd FROM Produtos WHERE codigo = @n", ParN(cod))))
        Assert.Equal(10D, CDec(Valor("SELECT qtd FROM Entregas WHERE numpedido = @n AND motorista = 'Programado'", ParN(n))))
    End Sub

    <Fact>
    Public Sub PagamentosCanceladosDevolvemEstoque()
        Dim cod As String = NovoProduto("CANCPG AREIA", 4D)
        Dim n As String = NovoPedido(cod, "5")
        FechaEPaga("20,00")
        Reabre(n)
        Assert.Equal("Pedido Fechado", tela.lblEstatus.Text)
        ' Cancelling the payments removes the Caixa rows, sets the order back to O and returns the
        ' 5 units, bringing the stock back to 100.
        Clica(tela.btnPgto)
        Assert.Equal(0D, CDec(Valor("SELECT COUNT(*) FROM Caixa WHERE numpedido = @n", ParN(n))))
        Assert.Equal("O", Valor("SELECT estatus FROM Pedido WHERE numPedido = @n", ParN(n)))
        Assert.Equal(100D, CDec(Valor("SELECT qtd FROM Produtos WHERE codigo = @n", ParN(cod))))
    End Sub

    <Fact>
    Public Sub PagamentosCanceladosComMaisEntregasQueItens()
        Dim cod As String = NovoProduto("CANCENT BLOCO", 4D)
        Dim n As String = NovoPedido(cod, "5")
        FechaEPaga("20,00")
        ' The item's deliveries are replaced by two rows of 2 and 3, and qtdent is set to 5, so
        ' one item has more delivery rows than items.
        Executa("DELETE FROM Entregas WHERE numpedido = @n; UPDATE Det_Pedido SET qtdent = 5 WHERE numPedido = @n; " &
              "INSERT INTO Entregas (estatus, data, numpedido, qtd, cod_pro, seqped) SELECT '/', dataentrega, numPedido, 2, cod_pro, sequencia FROM Det_Pedido WHERE numPedido = @n; " &
              "INSERT INTO Entregas (estatus, data, numpedido, qtd, cod_pro, seqped) SELECT '/', dataentrega, numPedido, 3, cod_pro, sequencia FROM Det_Pedido WHERE numPedido = @n",
              New SqlParameter("@n", n))
        Reabre(n)
        Clica(tela.btnPgto)
        ' After the cancel, the delivered quantity is back to 0 and every delivery row of the
        ' order is gone.
        Assert.Equal(0D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
        Assert.Equal(0D, CDec(Valor("SELECT COUNT(*) FROM Entregas WHERE numpedido = @n", ParN(n))))
    End Sub

    <Fact>
    Public Sub PedidoCanceladoSoSemPagamentos()
        Dim cod As String = NovoProduto("CANCPED BRITA", 4D)
        NovoPedido(cod, "5")
        FechaEPaga("20,00")
        ' While a payment exists, cancelling is refused; a second order without payments can then
        ' be cancelled.
        Assert.Equal({"Existem Pagamentos Registrados Neste Pedido. Favor Cancelar os Pagamentos"}, Clica(tela.btnCancelar))
        tela.Close()
        Abre()
        Dim n As String = NovoPedido(cod, "1")
        Reabre(n)
        Dim zero As String = "SELECT COUNT(*) FROM Caixa WHERE numpedido = 0"
        ' The number of Caixa rows for order 0 before the cancel, compared after it.
        Dim antes As Integer = CInt(Valor(zero))
        Clica(tela.btnCancelar)
        Assert.Equal("C", Valor("SELECT estatus FROM Pedido WHERE numPedido = @n", ParN(n)))
        Assert.True(tela.IsDisposed)
        Assert.Equal(antes, CInt(Valor(zero)))   ' its balance is no payment of order 0
    End Sub

    <Fact>
    Public Sub ProgramacaoTotalDoSaldo()
        Dim n As String = NovoPedido(NovoProduto("PROGTOT VIGA", 3D), "6")
        tela.dtpDatEntrega.Value = Date.Today.AddDays(-1)
        ' A delivery date in the past refuses the scheduling.
        Assert.Equal({"Não é possível realizar a programação"}, Clica(tela.btnAjuste))
        tela.dtpDatEntrega.Value = Date.Today.AddDays(2)
        Clica(tela.btnAjuste)
        ' The second press comes after the whole 6 is already scheduled, and the sum stays 6.
        Clica(tela.btnAjuste)
        Assert.Equal(6D, CDec(Valor("SELECT SUM(qtd) FROM Entregas WHERE numpedido = @n", ParN(n))))
        Assert.Equal("Pedido Ok.", tela.lblStatPed.Text)
    End Sub

    <Fact>
    Public Sub ProgramacaoParcialDoItem()
        Dim n As String = NovoPedido(NovoProduto("PROGPAR LAJE", 3D), "6")
        Formularios.Clica(tela.btnProgItem)
        tela.txtQtdItem.Text = "4"
        ' 4 of the 6 are scheduled. Another 3 would exceed the 2 left and is refused, so the sum
        ' stays 4.
        Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtQtdItem))
        Formularios.Clica(tela.btnProgItem)
        tela.txtQtdItem.Text = "3"
        Assert.Equal({"Não Será possível Realizar esta programação.."}, Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtQtdItem)))
        Assert.Equal(4D, CDec(Valor("SELECT SUM(qtd) FROM Entregas WHERE numpedido = @n", ParN(n))))
        ' 2 of 2,5 scheduled leaves a part unscheduled
        tela.Close()
        Abre()
        NovoPedido(NovoProduto("PROGPAR FRACAO", 3D), "2,5")
        Formularios.Clica(tela.btnProgItem)
        tela.txtQtdItem.Text = "2"
        ' 2 of 2,5 leaves 0,5 unscheduled, which the status label reports.
        Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtQtdItem))
        Assert.Equal("Existem itens não Prog.", tela.lblStatPed.Text)
    End Sub

    ''' <summary>A pickup of part of an item; an answer that is no number picks up nothing.</summary>
    <Fact>
    Public Sub RetiradaDeParteDoItem()
        Dim n As String = NovoPedido(NovoProduto("RETIRA AREIA", 3D), "5")
        ' "dois" picks up nothing. 2 is recorded as a delivery marked Retirado and raises the
        ' item's qtdent to 2.
        Clica(tela.btnRetira, "dois")
        Clica(tela.btnRetira, "2")
        Assert.Equal(2D, CDec(Valor("SELECT SUM(qtd) FROM Entregas WHERE numpedido = @n AND motorista = 'Retirado'", ParN(n))))
        Assert.Equal(2D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE numPedido = @n", ParN(n))))
    End Sub

    <Fact>
    Public Sub ItemPostoEmEsperaEDevolvido()
        Dim n As String = NovoPedido(NovoProduto("ESPERA TUBO", 3D), "2")
        Clica(tela.btnAguardaItem)
        ' The first press shows "E" in the item's column 8; the second stores the status " "
        ' again.
        Assert.Equal("E", tela.dgvItens.Rows(0).Cells(8).Value)
        Clica(tela.btnAguardaItem)
        Assert.Equal(" ", Valor("SELECT estatus FROM Det_Pedido WHERE numPedido = @n", ParN(n)))
    End Sub

    <Fact>
    Public Sub DataDeEntregaMostraPedidosDoDia()
        ' The delivery date is set before the new order, and the reopened window counts that day's
        ' orders when the same date is chosen.
        tela.dtpDatEntrega.Value = Date.Today.AddDays(417)
        NovoPedido()
        tela.Close()
        Abre()
        tela.dtpDatEntrega.Value = Date.Today.AddDays(417)
        Assert.Equal("1", tela.lblPedEntre.Text)
    End Sub

    <Fact>
    Public Sub PropostaImpressaChegaAImpressora()
        PedidoDoCliente("Cliente Impresso", "222.333.444-05", "IMPRESSO TIJOLO", 2D, "5")
        FechaEPaga("4")   ' the proposal lists the payment selected in dgvPgto
        ' Impresso returns the text the print reaches, which must hold the customer's name and the
        ' item.
        Dim texto As String = Impresso(Sub() Clica(tela.btnImpPEnt))
        Assert.Contains("Cliente: Cliente Impresso", texto)
        Assert.Contains("IMPRESSO TIJOLO", texto)
        Executa("DELETE FROM FormaPgto WHERE codigo = 71")   ' the payment's form since removed
        Assert.Contains("IMPRESSO TIJOLO", Impresso(Sub() Clica(tela.btnImpPEnt)))
        ' Form 71 is put back for the rest of the test.
        Executa("INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma) VALUES (71, 'Dinheiro Ped', 'A', 'V')")
        tela.Close()   ' an order with nothing to pay and no payment rows
        Abre()
        ' A product priced 0 gives an order with nothing to pay and no payment rows.
        Dim n As String = NovoPedido(NovoProduto("IMPRESSO BRINDE", 0D), "3")
        Reabre(n)
        Assert.Contains("IMPRESSO BRINDE", Impresso(Sub() Clica(tela.btnImpPEnt)))
    End Sub

    <Fact>
    Public Sub EmailDoPedidoChegaAoCliente()
        Dim n As String = PedidoDoCliente("Cliente Email", "333.444.555-60", "EMAIL CANO", 3D, "2")
        ' The company's mail settings point at the SMTP listener on PortaSmtp, and the customer's
        ' address is typed into the InputBox.
        Formularios.Login.wwwtxtEmail = "loja@exemplo.com"
        Formularios.Login.wwwSerSMTP = "localhost"
        Formularios.Login.wwwtxtPorta = CStr(PortaSmtp)
        Dim email As String = Mensagem(Sub() Assert.Equal({"Pedido/Orçamento Enviado com Sucesso"}, Clica(tela.btnEnviaPed, "cli@exemplo.com")))
        Assert.Contains("Subject: Orçamento N: " & n & vbCrLf, email)
        Assert.Contains("X-Auth-User: loja@exemplo.com" & vbCrLf, email)   ' the company's login
        Assert.Contains("X-Envelope-To: <cli@exemplo.com>", email)
        Assert.Contains("<br />Cliente Email<br />", email)
        ' The item line shows 2 units at 3,00 and their total of 6,00.
        Assert.Contains("EMAIL CANO<br />2,00 UN R$ 3,00 R$ 6,00", email)
    End Sub

    <Fact>
    Public Sub CepPreencheEndereco()
        NovoPedido()
        tela.mskCEP.Text = "20040002"
        Assert.Equal({"Deseja localizar o Endereço pelo CEP? "}, Clica(tela.btnCEP))
        Assert.Equal({"da Assembléia", "Centro", "Rio de Janeiro"}, {tela.txtEndereco.Text, tela.txtBairro.Text, tela.txtCidade.Text})
        tela.mskCEP.Text = "99999999"
        Assert.Equal({"Deseja localizar o Endereço pelo CEP? "}, Clica(tela.btnCEP))
        ' An unknown CEP empties address, neighbourhood and city rather than keeping the previous
        ' values.
        Assert.Equal({"", "", ""}, {tela.txtEndereco.Text, tela.txtBairro.Text, tela.txtCidade.Text})
    End Sub

    ''' <summary>A reopened order shows its open balance in txtValPago; leaving it records no payment.</summary>
    <Fact>
    Public Sub SairNaoRegistraOSaldoComoPagamento()
        Dim n As String = NovoPedido(NovoProduto("SALDO TELHA", 10D), "8")
        FechaEPaga("30,00")
        Reabre(n)
        ' 8 × 10 = 80, less the 30 paid, leaves 50,00 shown. After Sair, Caixa still sums to 30
        ' for the order.
        Assert.Equal("50,00", tela.txtValPago.Text)
        Formularios.Clica(tela.btnSair)
        Assert.Equal(30D, CDec(Valor("SELECT SUM(valorcred) FROM Caixa WHERE numpedido = @n", ParN(n))))
    End Sub

    ''' <summary>Part of an order paid in a form that generates credit (gercred S) stays open in
    ''' Contas a Receber, due the days asked after the payment date, and Clientes lists it.</summary>
    <Fact>
    Public Sub PagamentoAPrazoGeraContaAReceber()
        ' gercred 'S' makes this form generate credit, so the part paid in it stays open as a
        ' receivable.
        Executa("DELETE FROM FormaPgto WHERE codigo = 75; INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma, gercred) VALUES (75, 'Crediario', 'A', 'V', 'S')")
        tela.Close()   ' the forms are listed when the window opens
        Abre()
        Dim n As String = PedidoDoCliente("Cliente Crediario", "444.555.666-70", "PRAZO TELHA", 10D, "8")
        Clica(tela.btnFechar)
        tela.cmbForma.SelectedItem = "75  Crediario"
        Enter(tela.cmbForma)
        tela.txtValPago.Focus()
        tela.txtValPago.Text = "30,00"
        Responde(DialogResult.Yes, "15", Sub() Enter(tela.txtValPago))   ' 15 days in the InputBox
        Dim conta As DataRow = Tabela("SELECT * FROM ContasR WHERE documento = @n", ParN(n)).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("A", conta("controle"))
        Assert.Equal(30D, CDec(conta("valor")))
        ' The account is due the 15 days typed after the payment date.
        Assert.Equal(tela.DtpData.Value.Date.AddDays(15), CDate(conta("data")))
        Dim clientes As Clientes = Global.PrivoVia.My.MyProject.Forms.Clientes
        Try
            clientes.Show()
            clientes.txtNomes.Text = "Cliente Crediario"
            ' Clicking the customer list fills dgvContasR; its Contrato column holds the order's
            ' number.
            Dispara(clientes.dgv, "OnClick")
            Assert.Equal({n}, clientes.dgvContasR.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Contrato").Value)))
        Finally
            clientes.Close()
        End Try
    End Sub

    ''' <summary>A save that fails is shown, and no success is reported or logged after it: the
    ''' discounts (no amount typed), the credit, the pickup and each way of scheduling.</summary>
    <Fact>
    Public Sub GravacaoRecusadaEMostradaSemSucesso()
        Dim n As String = PedidoDoCliente("Cliente Recusa", "888.999.000-11", "RECUSA TELHA", 10D, "5", 20D)
        ' The answer "abc" is no number. It gives exactly one message, and no occurrence of that
        ' discount is logged.
        Assert.Single(Clica(tela.btnAlterar, "abc"))
        Assert.Equal(0D, CDec(Valor("SELECT COUNT(*) FROM Ocorrencias WHERE ocorrencia LIKE @n", ParN("% do Pedido: " & n & " de: abc"))))
        Assert.Single(Clica(tela.btnDesconto, "abc"))
        ' Skip(1) drops the first message of the click; the single one left must be the refusal.
        Recusa("UPDATE", "cliente", Sub() Assert.Contains("recusado", Assert.Single(Clica(tela.btnCred).Skip(1))))
        tela.dtpDatEntrega.Value = Date.Today.AddDays(1)
        Recusa("INSERT", "Entregas",
            Sub()
                ' Scheduling, pickup and partial scheduling each end with one message after the
                ' refused insert, and none of them reports success.
                Assert.DoesNotContain("Procedimento Realizado Com Sucesso", Assert.Single(Clica(tela.btnAjuste).Skip(1)))
                Assert.Single(Clica(tela.btnRetira, "1"))
                Formularios.Clica(tela.btnProgItem)
                tela.txtQtdItem.Text = "1"
                Assert.Single(Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtQtdItem)))
                ' Paying also writes a delivery, so the refused insert leaves exactly one message
                ' there too.
                Assert.Single(FechaEPaga("30,00"))
            End Sub)
    End Sub

    ''' <summary>The readers the order screen opens are all closed: a whole order, from the product
    ''' search to cancelled payments, holds no connection.</summary>
    <Fact>
    Public Sub PedidoInteiroNaoPrendeConexoes()
        Dim cod As String = NovoProduto("CONEXAO TIJOLO", 2D, 5)
        NovoCliente("Cliente Conexao", "777.888.999-00", 0D)
        Formularios.Login.wwwtxtEmail = "loja@exemplo.com"
        Formularios.Login.wwwSerSMTP = "localhost"
        Formularios.Login.wwwtxtPorta = CStr(PortaSmtp)
        ' The whole flow runs inside SemVazamento with 3. Each pass closes and reopens the window,
        ' so every pass starts a new order.
        SemVazamento(3,
            Sub()
                tela.Close()
                Abre()
                Dim n As String = NovoPedido(cod, "6")
                Digita(tela.txtProduto, "CONEXAO TIJ")
                ' Entering the product list and pressing Down walks the search results by
                ' keyboard.
                Dispara(tela.dgv, "OnEnter")
                Dispara(tela.dgv, "OnKeyDown", New KeyEventArgs(Keys.Down))
                tela.mskCPF.Text = "777.888.999-00"
                Enter(tela.mskCPF)
                tela.txtNome.Text = "Cliente Conexao"
                Dispara(tela.dgv, "OnDoubleClick")
                Clica(tela.btnAlterar)
                Formularios.Clica(tela.btnAtualiza)
                tela.dtpDatEntrega.Value = tela.dtpDatEntrega.Value.AddDays(1)
                Clica(tela.btnRetira, "1")
                Formularios.Clica(tela.btnProgItem)
                tela.txtQtdItem.Text = "1"
                Responde(DialogResult.Yes, Nothing, Sub() Enter(tela.txtQtdItem))
                Clica(tela.btnAjuste)
                Clica(tela.btnEnviaPed, "cli@exemplo.com")
                FechaEPaga("12,00")
                Impresso(Sub() Clica(tela.btnImpPEnt))
                Reabre(n)
                ' The flow ends by cancelling the payments just made, so that path is covered as
                ' well.
                Clica(tela.btnPgto)
            End Sub)
    End Sub

End Class
