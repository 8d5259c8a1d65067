Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Clientes jobs (register, receivables, payments, notes) through the screen's own handlers.</summary>
<Collection("Banco")>
Public Class ClientesTestes

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this runs before each one.
    ''' Deleting code 71 first keeps the insert from colliding with a row left by an earlier run.
    ''' Later tests pick "71  PIX CLIENTES" and expect its bank, 7, on the bank entry.
    ''' </summary>
    Public Sub New()
        ' Clientes_Load needs an active sales payment form for cmbForma.
        Executa("DELETE FROM FormaPgto WHERE codigo = 71; INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma, banco) VALUES (71, 'PIX CLIENTES', 'A', 'V', 7)")
        ' Level 5 stays in force for the tests that click Alterar, Gravar and Excluir and expect
        ' them to act. AbreSemFormaDePagamentoAtiva lowers it to 1 to see those buttons locked.
        Formularios.Login.wAcesso = "5"
    End Sub

    ''' <summary>
    ''' Inserts a customer with a fixed register date, event FORMATURA and city SANTOS, which later
    ''' assertions compare against. It returns the new code as text. The document is the name length
    ''' followed by 11222333, so "CLIANOT" gets 711222333. MAX(cod_cli) picks the newest row with
    ''' that exact name.
    ''' </summary>
    Private Shared Function NovoCliente(ByVal nome As String) As String
        Executa("INSERT INTO cliente (Data, Nome, cpf_cnpj, evento, cidade) VALUES (@data, @nome, @doc, 'FORMATURA', 'SANTOS')",
            New SqlParameter("@data", New Date(2024, 3, 5)), New SqlParameter("@nome", nome), New SqlParameter("@doc", nome.Length & "11222333"))
        Return CStr(Valor("SELECT MAX(cod_cli) FROM cliente WHERE Nome = @nome", New SqlParameter("@nome", nome)))
    End Function

    ''' <summary>
    ''' The code must be numeric, since it goes through CInt. valorpg and datapg are filled with the
    ''' face value and date whatever the controle is. So "P" reads as a fully paid item and the
    ''' default "A" as an open one. In FichaMostraContratosDoCliente, documento carries the order
    ''' number.
    ''' </summary>
    Private Shared Sub NovaConta(ByVal codigo As String, ByVal valor As Decimal, ByVal data As Date, ByVal documento As String, Optional ByVal controle As String = "A")
        Executa("INSERT INTO ContasR (data, valor, descricao, codigo, controle, valorpg, datapg, documento) VALUES (@data, @valor, 'PARCELA', @codigo, @controle, @valor, @data, @doc)",
            New SqlParameter("@data", data), New SqlParameter("@valor", valor), New SqlParameter("@codigo", CInt(codigo)),
            New SqlParameter("@controle", controle), New SqlParameter("@doc", documento))
    End Sub

    ''' <summary>Opens the screen and searches the customer by name, then clicks its row.</summary>
    Private Shared Function Abre(ByVal nome As String) As Clientes
        ' The My.Forms default instance is reused while it is open. Each test closes it in
        ' Finally, which disposes it, so the next access builds a fresh form and Clientes_Load
        ' runs again.
        Dim f As Clientes = Global.PrivoVia.My.MyProject.Forms.Clientes
        f.Show()
        ' Setting the search text alone refreshes the customer grid, as
        ' OutroClienteNaoHerdaDadosDoAnterior shows by changing it without a click. The click then
        ' loads the current row into the detail fields and the account grids.
        f.txtNomes.Text = nome
        Dispara(f.dgv, "OnClick")
        Return f
    End Function

    <Fact>
    Public Sub PesquisaECliqueCarregamCliente()
        Dim cod As String = NovoCliente("CLIPESQ ZULMIRA")
        ' The search text is a prefix of this name only, so the grid must hold exactly one row.
        ' TextBox3 must show the code NovoCliente returned.
        Dim f As Clientes = Abre("CLIPESQ ZUL")
        Try
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal("CLIPESQ ZULMIRA", f.dgv.Rows(0).Cells(0).Value)
            Assert.Equal(cod, f.TextBox3.Text)
            Assert.Equal("CLIPESQ ZULMIRA", f.txtNome.Text)
            Assert.Equal("SANTOS", f.txtCidade.Text)
            Assert.Equal(New Date(2024, 3, 5), f.dtpData.Value.Date)
            Dispara(f.dgv, "OnDoubleClick")
            Assert.Equal(1, f.TabControl1.SelectedIndex)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>A search that finds no customer empties both account grids and the open total, and a
    ''' customer without a birth date does not show (nor, saved, take) the one clicked before.</summary>
    <Fact>
    Public Sub OutroClienteNaoHerdaDadosDoAnterior()
        Dim cod As String = NovoCliente("CLIHERDA COM")
        ' Only the first customer gets a birth date. It also gets one open item due in five days
        ' plus one paid item, so each grid shows one row after the click.
        Executa("UPDATE cliente SET nascimento = @n WHERE cod_cli = @c", New SqlParameter("@n", New Date(1990, 5, 17)), New SqlParameter("@c", CInt(cod)))
        NovaConta(cod, 40D, Date.Today.AddDays(5), "911")
        NovaConta(cod, 25D, New Date(2024, 2, 10), "912", "P")
        NovoCliente("CLIHERDA SEM")
        Dim f As Clientes = Abre("CLIHERDA COM")
        Try
            Assert.Equal({1, 1}, {f.dgvContasR.RowCount, f.dgvCtaPagas.RowCount})
            Assert.Equal(New Date(1990, 5, 17), f.dtpNascimento.Value.Date)
            ' No customer has this name, so both grids and the open total on TabPage3 must drop to
            ' zero instead of keeping the previous customer's values. The expected text uses
            ' Format with "c2", so it follows the current culture.
            f.txtNomes.Text = "CLIHERDA NINGUEM"
            Assert.Equal({0, 0}, {f.dgvContasR.RowCount, f.dgvCtaPagas.RowCount})
            Assert.Equal("Contas em Aberto --> " & Format(0, "c2"), f.TabPage3.Text)
            ' Loading the customer without a birth date and saving it unchanged must not write the
            ' first customer's date into its row.
            f.txtNomes.Text = "CLIHERDA SEM"
            Dispara(f.dgv, "OnClick")
            Formularios.Clica(f.btnAlterar)
            Formularios.Clica(f.btnGravar)
            Assert.NotEqual(New Date(1990, 5, 17), CDate(Valor("SELECT nascimento FROM cliente WHERE Nome = 'CLIHERDA SEM'")).Date)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>With no active sales payment form the screen still loads, and below level 3 it still
    ''' locks edit and delete.</summary>
    <Fact>
    Public Sub AbreSemFormaDePagamentoAtiva()
        NovoCliente("CLISEMFORMA")
        ' Marks every active sales payment form with X, code 71 included, so Load finds none to
        ' list.
        Executa("UPDATE FormaPgto SET estatus = 'X' WHERE estatus = 'A' AND tipoforma = 'V'")
        Formularios.Login.wAcesso = "1"
        Dim f As Clientes = Global.PrivoVia.My.MyProject.Forms.Clientes
        Try
            f.Show()
            Assert.Equal(0, f.cmbForma.Items.Count)
            Assert.False(f.btnAlterar.Enabled)
            Assert.False(f.btnExcluir.Enabled)
        Finally
            ' Restoring the forms before Close keeps code 71 active for the tests that run after
            ' this one.
            Executa("UPDATE FormaPgto SET estatus = 'A' WHERE estatus = 'X'")
            f.Close()
        End Try
    End Sub

    ''' <summary>Opening the screen, clicking a customer, a tab and a double click leave no reader open.</summary>
    <Fact>
    Public Sub TelaNaoDeixaLeitoresAbertos()
        NovoCliente("CLILEITOR")
        ' The form is opened, clicked, switched to a tab, double clicked and closed inside the
        ' body. So its own close is also within what SemVazamento checks.
        SemVazamento(2,
            Sub()
                Dim f As Clientes = Abre("CLILEITOR")
                Try
                    Dispara(f.TabControl1, "OnClick")
                    Dispara(f.dgv, "OnDoubleClick")
                Finally
                    f.Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub NovoEGravarInsereCliente()
        ' No customer matches this search yet, so the grid starts empty. After saving, the new
        ' name starts with the search text and the grid shows the one new row.
        Dim f As Clientes = Abre("CLINOVO")
        Try
            Formularios.Clica(f.btnNovo)
            f.txtNome.Text = "CLINOVO BEATRIZ"
            f.mskCPF_CNPJ.Text = "12345678909"
            f.txtEvento.Text = "Casamento"
            ' The credit uses a comma as decimal separator and must be stored as 12.5. The
            ' eleven-digit document must give tipo_pessoa F. Saving shows no message box.
            f.txtCredito.Text = "12,50"
            Assert.Empty(Responde(DialogResult.OK, Nothing, Sub() Formularios.Clica(f.btnGravar)))
            Assert.Equal(1, f.dgv.RowCount)
            Dim t As DataTable = Tabela("SELECT evento, credito, tipo_pessoa FROM cliente WHERE Nome = 'CLINOVO BEATRIZ'")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal(12.5D, CDec(t.Rows(0)("credito")))
            Assert.Equal("F", t.Rows(0)("tipo_pessoa"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AlterarEGravarAtualizaCliente()
        NovoCliente("CLIALT OTAVIO")
        Dim f As Clientes = Abre("CLIALT OTAVIO")
        Try
            Formularios.Clica(f.btnAlterar)
            f.txtEvento.Text = "BODAS"
            ' Only the event is edited. The unchanged city must be written back as loaded.
            Formularios.Clica(f.btnGravar)
            Assert.Equal("BODAS", Valor("SELECT evento FROM cliente WHERE Nome = 'CLIALT OTAVIO'"))
            Assert.Equal("SANTOS", Valor("SELECT cidade FROM cliente WHERE Nome = 'CLIALT OTAVIO'"))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>A customer with open receivables cannot be deleted; without them, Yes deletes.</summary>
    <Fact>
    Public Sub ExcluirSoSemContasEmAberto()
        Dim devedor As String = NovoCliente("CLIEXC DEVEDOR")
        NovaConta(devedor, 10D, Date.Today.AddDays(5), "900")
        NovoCliente("CLIEXC QUITE")
        Dim f As Clientes = Abre("CLIEXC DEVEDOR")
        Try
            ' For a customer with an open item, the refusal is the only message; no Yes/No
            ' question comes before it.
            Assert.Equal({"Exclusão não permitida"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnExcluir)))
            f.txtNomes.Text = "CLIEXC QUITE"
            Dispara(f.dgv, "OnClick")
            ' For a customer with nothing open, answering Yes deletes the row after two messages.
            ' The grid, still searching that name, empties, and the LIKE count finds only the
            ' debtor.
            Assert.Equal(2, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnExcluir)).Count)
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM cliente WHERE Nome LIKE 'CLIEXC%'")))
            Assert.Equal(0, f.dgv.RowCount)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Ticks one open item and receives its whole value: paid, cash and bank entries written.</summary>
    <Fact>
    Public Sub RecebimentoBaixaContaELancaCaixa()
        Dim cod As String = NovoCliente("CLIREC UMA")
        NovaConta(cod, 100D, Date.Today.AddDays(10), "501")
        Dim f As Clientes = Abre("CLIREC UMA")
        Try
            Assert.Equal(1, f.dgvContasR.RowCount)
            Assert.Equal("C2", f.dgvContasR.Columns("valor").DefaultCellStyle.Format)
            ' After the double click, btnPgtoPar takes this item as selected and puts its sum,
            ' 100, in txtValDoc without decimals.
            Dispara(f.dgvContasR, "OnDoubleClick")
            Formularios.Clica(f.btnPgtoPar)
            Assert.Equal("100", f.txtValDoc.Text)
            ' Items read as code, two spaces, then name. The chosen text is written to the item's
            ' obs. Its code goes into the Caixa row and its bank, 7, into the FolhaCaixa row
            ' checked below.
            f.cmbForma.SelectedItem = "71  PIX CLIENTES"
            f.txtValRec.Text = "100,00"
            ' Receiving the full value with Yes shows no message. It moves the item to the paid
            ' grid and sets controle P with valorpg 100.
            Assert.Empty(Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnConfirma)))
            Assert.Equal(0, f.dgvContasR.RowCount)
            Assert.Equal(1, f.dgvCtaPagas.RowCount)
            Dim t As DataTable = Tabela("SELECT controle, valorpg, obs FROM ContasR WHERE codigo = @c", New SqlParameter("@c", CInt(cod)))
            Assert.Equal("P", t.Rows(0)("controle"))
            Assert.Equal(100D, CDec(t.Rows(0)("valorpg")))
            Assert.Equal("71  PIX CLIENTES", t.Rows(0)("obs"))
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM FolhaCaixa WHERE descricao = 'CLIREC UMA' AND banco = 7 AND credito = 100")))
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM Caixa WHERE formapgto = 71 AND valorcred = 100 AND descricao = 'Recebimento de Eventos'")))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>When the bank entry cannot be written the user is told, and the rest of the receipt stands.</summary>
    <Fact>
    Public Sub RecebimentoAvisaFalhaDoLancamentoNoBanco()
        Dim cod As String = NovoCliente("CLIBANCO REC")
        NovaConta(cod, 60D, Date.Today.AddDays(10), "511")
        ' The trigger aborts every insert into FolhaCaixa with a known text, which the test then
        ' looks for in the single message. Finally drops it so later tests can write bank entries.
        Executa("CREATE TRIGGER FolhaCaixaRecusa BEFORE INSERT ON FolhaCaixa BEGIN SELECT RAISE(ABORT, 'FolhaCaixa fora do ar'); END")
        ' Declared before Try so that Finally closes the form only if Abre returned one.
        Dim f As Clientes = Nothing
        Try
            f = Abre("CLIBANCO REC")
            Dispara(f.dgvContasR, "OnDoubleClick")
            Formularios.Clica(f.btnPgtoPar)
            f.cmbForma.SelectedItem = "71  PIX CLIENTES"
            f.txtValRec.Text = "60"
            Dim textos As List(Of String) = Responde(DialogResult.OK, Nothing, Sub() Formularios.Clica(f.btnConfirma))
            Assert.Equal(1, textos.Count)
            Assert.Contains("FolhaCaixa fora do ar", textos(0))
            Assert.Equal(1, f.dgvCtaPagas.RowCount)
        Finally
            Executa("DROP TRIGGER FolhaCaixaRecusa")
            If f IsNot Nothing Then f.Close()
        End Try
    End Sub

    ''' <summary>Two ticked items (100 + 80) and 150,50 received: the first is settled at 100, the second
    ''' gets the 50,50 left, and answering Yes keeps the 29,50 difference as a new open item.</summary>
    <Fact>
    Public Sub RecebimentoDeDuasContasComCentavos()
        Dim cod As String = NovoCliente("CLIREC DUAS")
        NovaConta(cod, 100D, Date.Today.AddDays(10), "601")
        NovaConta(cod, 80D, Date.Today.AddDays(40), "602")
        Dim f As Clientes = Abre("CLIREC DUAS")
        Try
            For Each linha As DataGridViewRow In f.dgvContasR.Rows
                linha.Cells(0).Value = True
            Next
            Formularios.Clica(f.btnPgtoPar)
            Formularios.Clica(f.btnPgtoPar)   ' pressed again, it counts the same marks
            Assert.Equal("2", f.lblMarcados.Text)
            Assert.Equal("180", f.txtValDoc.Text)
            ' Worked through: 150,50 against 180 settles item 601 at its full 100 and leaves 50,50
            ' for item 602. The shortfall, 180 − 150,50 = 29,50, appears in the question as 29,5.
            f.txtValRec.Text = "150,50"
            Dim textos As List(Of String) = Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnConfirma))
            Assert.Equal({"A Diferença ficará em aberto? 29,5"}, textos)
            ' Ordered by documento, so 601 comes before 602. Answering Yes leaves one open row
            ' holding 29,5.
            Dim pagos As DataTable = Tabela("SELECT valorpg FROM ContasR WHERE codigo = @c AND controle = 'P' ORDER BY documento", New SqlParameter("@c", CInt(cod)))
            Assert.Equal({100D, 50.5D}, pagos.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
            Assert.Equal(1, f.dgvContasR.RowCount)
            Assert.Equal(29.5D, CDec(f.dgvContasR.Rows(0).Cells("valor").Value))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReabrirPagamentoVoltaContaParaAberto()
        Dim cod As String = NovoCliente("CLIREAB")
        NovaConta(cod, 70D, New Date(2024, 2, 10), "701", "P")
        Dim f As Clientes = Abre("CLIREAB")
        Try
            Assert.Equal(1, f.dgvCtaPagas.RowCount)
            ' Answering Yes reopens the item, and a second message asks for the cash entry to be
            ' cancelled. The item moves to the open grid with valorpg 0 and controle A.
            Assert.Equal({"Deseja reabrir este Pagamento? ", "Pagamento Reaberto..Cancelar no Caixa.."},
                Responde(DialogResult.Yes, Nothing, Sub() Dispara(f.dgvCtaPagas, "OnDoubleClick")))
            Assert.Equal(0, f.dgvCtaPagas.RowCount)
            Assert.Equal(1, f.dgvContasR.RowCount)
            Assert.Equal(0D, CDec(Valor("SELECT valorpg FROM ContasR WHERE codigo = @c AND controle = 'A'", New SqlParameter("@c", CInt(cod)))))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>An overdue item shows face value + Multa % per month + Mora per day; the tab shows the total.</summary>
    <Fact>
    Public Sub ContaVencidaMostraValorCorrigido()
        Dim cod As String = NovoCliente("CLIVENC")
        Dim vencimento As Date = Date.Today.AddMonths(-2)
        NovaConta(cod, 100D, vencimento, "801")
        ' The days overdue vary with the months crossed, so the test computes them instead of
        ' fixing a number.
        Dim dias As Integer = (Date.Today - vencimento).Days
        ' Both rates are strings, and Mora uses a comma decimal. Finally resets them to 0 so later
        ' tests see face values.
        Formularios.Login.wEmpMulta = "2"
        Formularios.Login.wEmpMora = "0,1"
        Dim f As Clientes = Nothing
        Try
            f = Abre("CLIVENC")
            ' Worked through: two months late at Multa 2 adds 2 × 2% of 100 = 4. Mora 0,1 adds 0,1
            ' per day, so 61 days gives 104 + 6,1 = 110,1. Correcao is compared to six decimal
            ' places.
            Assert.Equal(2, CInt(f.dgvContasR.Rows(0).Cells("Meses").Value))
            Assert.Equal(104 + dias * 0.1, CDbl(f.dgvContasR.Rows(0).Cells("Correcao").Value), 6)
            Assert.Equal("Contas em Aberto --> " & Format(104 + dias * 0.1, "c2"), f.TabPage3.Text)
        Finally
            Formularios.Login.wEmpMulta = "0"
            Formularios.Login.wEmpMora = "0"
            If f IsNot Nothing Then f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AnotacoesGravadas()
        NovoCliente("CLIANOT")
        Dim f As Clientes = Abre("CLIANOT")
        Try
            f.txtHistorico.Text = "Prefere contato por e-mail"
            ' Button1 writes the notes text into Historico of the loaded customer and confirms
            ' with one message.
            Assert.Equal({"Histórico Atualizado"}, Responde(DialogResult.OK, Nothing, Sub() Formularios.Clica(f.Button1)))
            Assert.Equal("Prefere contato por e-mail", Valor("SELECT Historico FROM cliente WHERE Nome = 'CLIANOT'"))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Notes with no customer found are not saved anywhere; a save that fails says so instead of
    ''' "Histórico Atualizado".</summary>
    <Fact>
    Public Sub AnotacoesSemClienteOuComFalha()
        NovoCliente("CLINOTA FALHA")
        ' The trigger aborts any update of Historico, so the second save fails with a known text.
        ' It is dropped in Finally.
        Executa("CREATE TRIGGER ClienteRecusa BEFORE UPDATE OF Historico ON cliente BEGIN SELECT RAISE(ABORT, 'cliente fora do ar'); END")
        Dim f As Clientes = Nothing
        Try
            f = Abre("CLINOTA NINGUEM")
            f.txtHistorico.Text = "Sem cliente"
            ' With no customer loaded, saving shows no message at all.
            Assert.Empty(Responde(DialogResult.OK, Nothing, Sub() Formularios.Clica(f.Button1)))
            f.txtNomes.Text = "CLINOTA FALHA"
            Dispara(f.dgv, "OnClick")
            f.txtHistorico.Text = "Nao gravada"
            Dim textos As List(Of String) = Responde(DialogResult.OK, Nothing, Sub() Formularios.Clica(f.Button1))
            Assert.Equal(1, textos.Count)
            Assert.Contains("cliente fora do ar", textos(0))
        Finally
            Executa("DROP TRIGGER ClienteRecusa")
            If f IsNot Nothing Then f.Close()
        End Try
    End Sub

    ''' <summary>Abrir Contratos shows the items of the orders behind the customer's receivables.</summary>
    <Fact>
    Public Sub FichaMostraContratosDoCliente()
        Dim cod As String = NovoCliente("CLIFICHA")
        ' Sets up one product and one order, linked by an order item of quantity 2. The receivable
        ' below takes the order number as its documento, tying the order to the customer.
        Executa("INSERT INTO Produtos (descricao) VALUES ('TENDA CLIFICHA'); INSERT INTO Pedido (nome, estatus) VALUES ('CLIFICHA', 'P')")
        Dim pedido As Integer = CInt(Valor("SELECT MAX(numPedido) FROM Pedido WHERE nome = 'CLIFICHA'"))
        Executa("INSERT INTO Det_Pedido (numPedido, cod_pro, qtd) SELECT @p, MAX(codigo), 2 FROM Produtos WHERE descricao = 'TENDA CLIFICHA'", New SqlParameter("@p", pedido))
        NovaConta(cod, 300D, Date.Today.AddDays(30), CStr(pedido))
        Dim f As Clientes = Abre("CLIFICHA")
        Dim itens As New List(Of String)
        ' A WinForms timer ticks on the UI thread's message loop, so it still fires if btnFicha
        ' shows the contract form modally. Each tick copies column 2 of a visible AbreContrato's
        ' grid and closes it.
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                Dim ficha As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) TypeOf x Is AbreContrato)
                If ficha IsNot Nothing AndAlso ficha.Visible Then
                    itens.AddRange(CType(ficha, AbreContrato).dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
                    ficha.Close()
                End If
            End Sub
        relogio.Start()
        Try
            Formularios.Clica(f.btnFicha)
            Assert.Equal({"TENDA CLIFICHA"}, itens)
        Finally
            relogio.Stop()
            f.Close()
        End Try
    End Sub

    ''' <summary>The CEP service (its stand-in, through http_proxy) fills the address of a known CEP
    ''' and answers an unknown one with empty fields.</summary>
    <Fact>
    Public Sub CepPreencheEndereco()
        Dim f As Clientes = Abre("CLICEP")
        Try
            Formularios.Clica(f.btnNovo)
            f.mskCEP.Text = "01001000"
            ' Yes to the question makes the lookup fill address, district and city.
            Assert.Equal({"Deseja localizar o Endereço pelo CEP? "}, Responde(DialogResult.Yes, Nothing, Sub() Aperta(f.btnCEP)))
            Assert.Equal({"da Sé", "Sé", "São Paulo"}, {f.txtEndereco.Text, f.txtBairro.Text, f.txtCidade.Text})
            ' A CEP the service does not know must empty all three fields instead of keeping the
            ' previous ones.
            f.mskCEP.Text = "99999999"
            Assert.Equal({"Deseja localizar o Endereço pelo CEP? "}, Responde(DialogResult.Yes, Nothing, Sub() Aperta(f.btnCEP)))
            Assert.Equal({"", "", ""}, {f.txtEndereco.Text, f.txtBairro.Text, f.txtCidade.Text})
        Finally
            f.Close()
        End Try
    End Sub

End Class
