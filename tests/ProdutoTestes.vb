Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Produto (product register) jobs, through the form's own handlers.</summary>
<Collection("Banco")>
Public Class ProdutoTestes

    Private Shared Function Tela() As Produto
        ' The VB default Produto instance: each call returns the same form until it is closed, and
        ' a new one after that.
        Return Global.PrivoVia.My.MyProject.Forms.Produto
    End Function

    ''' <summary>A group and a product in it (imported, not negative stock, cost 10, sale 12.50).</summary>
    Private Shared Function NovoProduto(ByVal grupo As String, ByVal descricao As String) As String
        ' The group is saved first. The group combo then shows the code, three spaces and the
        ' name, e.g. "P1   GRUPO P1".
        Dim gru As New ClnGrupos With {.cod_gru = grupo, .grupo = "GRUPO " & grupo}
        gru.Gravar()
        ' tproduto 'I' shows as "Importado" and estoqueneg 'N' as "Não". The barcode "789"+group
        ' and the reference "R"+group are the keys the CodBarras and Referencia searches type in.
        Executa("INSERT INTO Produtos (descricao, cod_gru, unidade, codbarras, referencia, cod_ncm, custo, venda, cfop, tproduto, estoqueneg, formacalculo, estatus) " &
            "VALUES (@descricao, @grupo, 'CX', @barras, @ref, '12345678', 10, 12.5, '5102', 'I', 'N', '1', 'A')",
            New SqlParameter("@descricao", descricao), New SqlParameter("@grupo", grupo),
            New SqlParameter("@barras", "789" & grupo), New SqlParameter("@ref", "R" & grupo))
        Return CStr(Valor("SELECT MAX(codigo) FROM Produtos"))
    End Function

    ''' <summary>A purchase of the product on that day.</summary>
    Private Shared Sub Entrada(ByVal codigo As String, ByVal data As Date, ByVal qtd As Integer)
        Executa("INSERT INTO Compra (data) VALUES (@d)", New SqlParameter("@d", data))
        ' The detail line is tied to MAX(numCompra), the purchase inserted just before.
        Executa("INSERT INTO Det_Compra (numCompra, cod_pro, qtd) SELECT MAX(numCompra), @c, @q FROM Compra", New SqlParameter("@c", CInt(codigo)), New SqlParameter("@q", qtd))
    End Sub

    Private Shared Function Abre(ByVal descricao As String) As Produto
        Formularios.Login.wAcesso = "5"
        Dim f As Produto = Tela()
        f.Show()
        ' Setting txtNome runs the search, and the first match fills the edit fields. The tests
        ' read those fields right after this call.
        f.txtNome.Text = descricao
        Return f
    End Function

    Private Shared Function Campo(ByVal codigo As String, ByVal coluna As String) As Object
        Return Valor("SELECT " & coluna & " FROM Produtos WHERE codigo = @c", New SqlParameter("@c", CInt(codigo)))
    End Function

    <Fact>
    Public Sub PesquisaMostraProdutoEMovimentos()
        Dim codigo As String = NovoProduto("P1", "PARAFUSO TESTE")
        Entrada(codigo, Date.Today, 5)
        ' An order with status 'P' holding 3 units counts as the product's output (lblSaida 3).
        ' The purchase of 5 counts as the input (lblEntra 5).
        Executa("INSERT INTO Pedido (data, estatus) VALUES (@d, 'P')", New SqlParameter("@d", Date.Today))
        Executa("INSERT INTO Det_Pedido (numPedido, cod_pro, qtd) SELECT MAX(numPedido), @c, 3 FROM Pedido", New SqlParameter("@c", CInt(codigo)))
        Dim f As Produto = Abre("PARAFUSO TESTE")
        Try
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal(codigo, f.txtCodigo.Text)
            Assert.Equal("P1   GRUPO P1", f.cmbGrupo.Text)
            Assert.Equal("Importado", f.cmbTipProd.Text)
            Assert.Equal("Não", f.cmbEstNeg.Text)
            Assert.Equal("5", f.lblEntra.Text)
            Assert.Equal("3", f.lblSaida.Text)
            Assert.Equal(80, f.dgv.Columns("Grupo").Width)
            ' cmbPesquisa picks the column that txtNome searches. Each new text then loads the
            ' product found by barcode, then by reference.
            f.cmbPesquisa.Text = "CodBarras"
            f.txtNome.Text = "789P1"
            Assert.Equal(codigo, f.txtCodigo.Text)
            f.cmbPesquisa.Text = "Referencia"
            f.txtNome.Text = "RP1"
            Assert.Equal(codigo, f.txtCodigo.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Opening, searching and clicking a row leave no reader holding a connection.</summary>
    <Fact>
    Public Sub PesquisaECliqueSemVazamento()
        NovoProduto("PD", "ABRACADEIRA TESTE")
        ' The whole cycle of open, search and row click runs inside SemVazamento. Tela().Close()
        ' sits in Finally so the form is released even when the click throws.
        SemVazamento(2,
            Sub()
                Try
                    Dispara(Abre("ABRACADEIRA TESTE").dgv, "OnClick", EventArgs.Empty)
                Finally
                    Tela().Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CliqueNaLinhaMostraOutroProduto()
        NovoProduto("P2", "ARRUELA TESTE A")
        Dim segundo As String = NovoProduto("P3", "ARRUELA TESTE B")
        Dim f As Produto = Abre("ARRUELA TESTE")
        Try
            ' "ARRUELA TESTE" matches both products. Row 1 holds the second one, B, and the click
            ' loads its code and group.
            f.dgv.CurrentCell = f.dgv.Rows(1).Cells(0)
            Dispara(f.dgv, "OnClick", EventArgs.Empty)
            Assert.Equal(segundo, f.txtCodigo.Text)
            Assert.Equal("P3   GRUPO P3", f.cmbGrupo.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MudarPeriodoRecarregaMovimentos()
        Dim codigo As String = NovoProduto("P4", "PREGO TESTE")
        ' A purchase 3 days back lies outside the period in force on opening, so the label shows
        ' 0. Moving the start to 5 days back counts it (7). Moving the end to 4 days back drops it
        ' again (0). Each date change reloads the totals.
        Entrada(codigo, Date.Today.AddDays(-3), 7)
        Dim f As Produto = Abre("PREGO TESTE")
        Try
            Assert.Equal("0", f.lblEntra.Text)
            f.dtpInicio.Value = Date.Today.AddDays(-5)
            Assert.Equal("7", f.lblEntra.Text)
            f.dtpFinal.Value = Date.Today.AddDays(-4)
            Assert.Equal("0", f.lblEntra.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NovoGravaProduto()
        NovoProduto("P5", "BROCA TESTE")
        Dim f As Produto = Abre("BROCA TESTE")
        Try
            Aperta(f.btnNovo)
            f.txtDescricao.Text = "BROCA TESTE NOVA"
            f.txtNcm.Text = "82075011"
            f.cmbGrupo.Text = "P5   GRUPO P5"
            f.cmbUnidade.Text = "PCT"
            f.cmbTipProd.Text = "Nacional"
            ' Values are typed with a decimal comma. They are saved as 2.50, 4.75 and 12.00. The
            ' cfop 5101 is not typed; the form saves it for a Nacional product, where NovoProduto
            ' wrote 5102 for the imported ones.
            f.txtCusto.Text = "2,50"
            f.txtVenda.Text = "4,75"
            f.txtQtd.Text = "12"
            Aperta(f.btnGravar)
            Dim dados As DataRow = Tabela("SELECT cod_gru, unidade, custo, venda, qtd, cfop, tproduto FROM Produtos WHERE descricao = 'BROCA TESTE NOVA'").Rows(0)
            ' Converted with the invariant culture so the expected strings use a decimal point
            ' whatever the machine culture is.
            Assert.Equal({"P5", "PCT", "2.50", "4.75", "12.00", "5101", "N"}, dados.ItemArray.Select(Function(x) Convert.ToString(x, Globalization.CultureInfo.InvariantCulture)).ToArray())
            Assert.Equal("4,75", f.txtVenda.Text)
            ' After a save the form leaves edit mode: Gravar is disabled and txtCodigo shows the
            ' code the database gave.
            Assert.False(f.btnGravar.Enabled)
            Dim codigo As String = CStr(Valor("SELECT codigo FROM Produtos WHERE descricao = 'BROCA TESTE NOVA'"))
            Assert.Equal(codigo, f.txtCodigo.Text)
            ' Alterar on the product just saved, then Gravar, updates that same row rather than
            ' inserting a new one.
            Aperta(f.btnAlterar)
            f.txtVenda.Text = "5,25"
            Aperta(f.btnGravar)
            Assert.Equal(5.25D, CDec(Campo(codigo, "venda")))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Opening the screen shows the first product of the list (this one, imported); Alterar saves it as such.</summary>
    <Fact>
    Public Sub AlterarGravaProduto()
        ' The leading "0 " puts this description first in the list, so the screen shows it on
        ' opening without any search.
        Dim codigo As String = NovoProduto("P6", "0 SERRA TESTE")
        Formularios.Login.wAcesso = "5"
        Dim f As Produto = Tela()
        f.Show()
        Try
            Assert.Equal(codigo, f.txtCodigo.Text)
            Assert.Equal("Importado", f.cmbTipProd.Text)
            Aperta(f.btnAlterar)
            f.txtDescricao.Text = "0 SERRA TESTE FINA"
            f.txtVenda.Text = "15,90"
            ' campo3 takes a comma decimal like the other number fields ("2,5" is saved as 2.5).
            ' tproduto stays 'I' because the loaded type is kept.
            f.txtCampo3.Text = "2,5"
            Aperta(f.btnGravar)
            Assert.Equal("0 SERRA TESTE FINA", Campo(codigo, "descricao"))
            Assert.Equal(15.9D, CDec(Campo(codigo, "venda")))
            Assert.Equal("I", Campo(codigo, "tproduto"))
            Assert.Equal(2.5D, CDec(Campo(codigo, "campo3")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DuplicarGravaCopia()
        Dim codigo As String = NovoProduto("P7", "LIXA TESTE")
        ' campo3 is set here because NovoProduto leaves it out. This lets the test check that
        ' Duplicar carries it over along with the group and the price.
        Executa("UPDATE Produtos SET campo3 = 12 WHERE codigo = @c", New SqlParameter("@c", CInt(codigo)))
        Dim f As Produto = Abre("LIXA TESTE")
        Try
            Aperta(f.btnDuplicar)
            f.txtDescricao.Text = "LIXA TESTE 2"
            Aperta(f.btnGravar)
            Dim copia As DataRow = Tabela("SELECT codigo, cod_gru, venda, campo3 FROM Produtos WHERE descricao = 'LIXA TESTE 2'").Rows(0)
            ' The copy is a new row with its own code, not an update of the original.
            Assert.NotEqual(CInt(codigo), copia("codigo"))
            Assert.Equal("P7", copia("cod_gru"))
            Assert.Equal(12.5D, CDec(copia("venda")))
            Assert.Equal(12D, CDec(copia("campo3")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExcluirApagaERegistraOcorrencia()
        Dim codigo As String = NovoProduto("P8", "TRENA TESTE")
        Dim f As Produto = Abre("TRENA TESTE")
        Try
            Formularios.Login.UsernameTextBox.Text = "gerente"
            ' Yes answers the confirmation. Two texts are shown: the question ending in the code,
            ' then the success message.
            Dim textos = Responde(DialogResult.Yes, Nothing, Sub() Aperta(f.btnExcluir))
            Assert.Equal({"Deseja excluir o registro? " & codigo, "Registro excluído com sucesso"}, textos)
            Assert.Equal(0, Tabela("SELECT codigo FROM Produtos WHERE codigo = " & codigo).Rows.Count)
            Assert.Equal("gerente", Valor("SELECT usuario FROM Ocorrencias WHERE ocorrencia = @o",
                New SqlParameter("@o", "Produto Código.: " & codigo & " foi Excluido")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CancelarTravaCampos()
        NovoProduto("P9", "FITA TESTE")
        Dim f As Produto = Abre("FITA TESTE")
        Try
            ' Alterar unlocks the fields. Cancelar returns to browsing: fields locked, grid
            ' enabled, Gravar off, Alterar on.
            Aperta(f.btnAlterar)
            Assert.True(f.txtDescricao.Enabled)
            Aperta(f.btnCancelar)
            Assert.False(f.txtDescricao.Enabled)
            Assert.True(f.dgv.Enabled)
            Assert.False(f.btnGravar.Enabled)
            Assert.True(f.btnAlterar.Enabled)
        Finally
            Aperta(f.btnSair)
        End Try
        ' Checked after Finally: btnSair disposes the form.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub NivelAbaixoDe3VeListaRestritaSemCustoENaoEdita()
        NovoProduto("PC", "LUVA TESTE")
        ' At level 2 the grid has no Custo column and the cost box is hidden. Novo and Alterar
        ' still leave Gravar disabled, so nothing can be saved.
        Formularios.Login.wAcesso = "2"
        Dim f As Produto = Tela()
        f.Show()
        Try
            f.txtNome.Text = "LUVA TESTE"
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Null(f.dgv.Columns("Custo"))
            Assert.False(f.txtCusto.Visible)
            Aperta(f.btnNovo)
            Aperta(f.btnAlterar)
            Assert.False(f.btnGravar.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Leaving Margem prices the product; the number fields take a decimal comma only.</summary>
    <Fact>
    Public Sub MargemCalculaVendaECamposNumericos()
        NovoProduto("PA", "COLA TESTE")
        Dim f As Produto = Abre("COLA TESTE")
        Try
            Aperta(f.btnAlterar)
            ' Leaving Margem sets the price to cost × (1 + margin/100): 10 × 1.25 = 12.5, shown as
            ' "12,5".
            f.txtCusto.Text = "10"
            f.txtMargem.Text = "25"
            Dispara(f.txtMargem, "OnValidating", New ComponentModel.CancelEventArgs())
            Assert.Equal("12,5", f.txtVenda.Text)
            ' With no cost the price is left as it was.
            f.txtCusto.Text = ""
            Dispara(f.txtMargem, "OnValidating", New ComponentModel.CancelEventArgs())
            Assert.Equal("12,5", f.txtVenda.Text)
            ' A negative margin is reset to "0".
            f.txtMargem.Text = "-3"
            Dispara(f.txtMargem, "OnValidating", New ComponentModel.CancelEventArgs())
            Assert.Equal("0", f.txtMargem.Text)
            f.txtCusto.Text = "1,5"
            ' Refused keys come back with KeyChar set to 0. The point and the letter are refused.
            ' The comma is refused too, since "1,5" already holds one. The digit passes.
            Dim teclas = {"."c, ","c, "a"c, "7"c}.Select(Function(c) New KeyPressEventArgs(c)).ToList()
            teclas.ForEach(Sub(t) Dispara(f.txtCusto, "OnKeyPress", t))
            Assert.Equal({ChrW(0), ChrW(0), ChrW(0), "7"c}, teclas.Select(Function(t) t.KeyChar).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Gravar asks for the description and the NCM; a save the database refuses is told and the edit stays open.</summary>
    <Fact>
    Public Sub GravarPedeDescricaoENcmEAvisaFalha()
        NovoProduto("PB", "TINTA TESTE")
        Dim f As Produto = Abre("TINTA TESTE")
        Try
            Aperta(f.btnNovo)
            ' An empty description stops the save with this message.
            Assert.Equal({"Digite um Descrição do Produto"}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnGravar)))
            f.txtDescricao.Text = "TINTA TESTE AZUL"
            ' A 4-digit NCM such as "3208" is refused as "Código incorreto". The 8-digit one below
            ' passes.
            f.txtNcm.Text = "3208"
            Assert.Equal({"Código incorreto"}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnGravar)))
            f.txtNcm.Text = "32081010"
            ' A lone comma as the price makes the database refuse the save. The form reports the
            ' failure and stays in edit mode, with Gravar and the fields still enabled and no row
            ' written.
            f.txtVenda.Text = ","
            Assert.StartsWith("Não foi possível gravar o produto", Assert.Single(Responde(DialogResult.OK, Nothing, Sub() Aperta(f.btnGravar))))
            Assert.True(f.btnGravar.Enabled)
            Assert.True(f.txtDescricao.Enabled)
            Assert.Equal(0, Tabela("SELECT codigo FROM Produtos WHERE descricao = 'TINTA TESTE AZUL'").Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

End Class
