Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Xml
Imports PrivoVia

''' <summary>
''' The Cupom (NF-e) jobs, through the form's own handlers. Login's folder fields (read from files
''' next to the exe on a real install) point at a temp folder per test.
''' </summary>
<Collection("Banco")>
Public Class CupomTestes
    Implements IDisposable

    ''' <summary>
    ''' The company's CNPJ as bare digits. It must match wEmpreCnpj set in the constructor, because
    ''' keys built here put these 14 digits right after "35" and the four yyMM digits, and event
    ''' files are checked for a "CNPJ|" line with them.
    ''' </summary>
    Private Const CNPJ As String = "11222333000181"
    ''' <summary>
    ''' xUnit makes a new class instance for each test, so every test gets its own folder tree under
    ''' the temp path, and Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), "cupom-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Names relative to Application.StartupPath. A test adds each name it expects a job to copy
    ''' there, and Dispose deletes every listed name.
    ''' </summary>
    Private ReadOnly noPrograma As New List(Of String)   ' files the jobs write next to the exe

    ''' <summary>
    ''' Login is one shared form instance, so its folder and company fields outlive a test. The
    ''' constructor rewrites them each time, which also undoes tests that change them, such as the
    ''' one that empties wEmpreCnpj.
    ''' </summary>
    Public Sub New()
        For Each p In {"nfe", "vali", "ret", "xml", "acbr", "imp"}
            Directory.CreateDirectory(Path.Combine(pasta, p))
        Next
        With Formularios.Login
            .wLocalNFe = Path.Combine(pasta, "nfe")
            .wLocalNFeVali = Path.Combine(pasta, "vali")
            .wLocalNFeRet = Path.Combine(pasta, "ret")
            .wLocalNFeXML = Path.Combine(pasta, "xml")
            .wLocalACBr = Path.Combine(pasta, "acbr")
            .wLocalImp = Path.Combine(pasta, "imp")
            .wTermImpNFe = "S"
            .wAcesso = "5"
            ' Formatted form of the CNPJ constant. Keys, event lines and the check in
            ' CnpjInvalidoPodeSerRedigitado all rely on the two agreeing digit for digit.
            .wEmpreCnpj = "11.222.333/0001-81"
            .wwwtxtEmail = "loja@example.com"
            .UsernameTextBox.Text = "caixa1"
        End With
    End Sub

    ''' <summary>
    ''' ToList takes a copy first, because closing a form removes it from Application.OpenForms
    ''' while the loop runs. File.Delete does not fail on a name whose file was never written. So a
    ''' name registered before a job that then failed is harmless.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x Is Cupom OrElse TypeOf x Is Emitindo).ToList()
            f.Close()
        Next
        For Each a In noPrograma
            File.Delete(Path.Combine(Application.StartupPath, a))
        Next
        Directory.Delete(pasta, True)
    End Sub

    ''' <summary>
    ''' The My.Forms default instance. After the form is closed and disposed, the next read builds a
    ''' fresh one. That is why Tela.Close() followed by Abre gives a newly loaded screen.
    ''' </summary>
    Private Shared ReadOnly Property Tela As Cupom
        Get
            Return Global.PrivoVia.My.MyProject.Forms.Cupom
        End Get
    End Property

    ''' <summary>
    ''' Returns the highest order number. This is the row just inserted only because tests in the
    ''' "Banco" collection do not run in parallel.
    ''' </summary>
    Private Shared Function NovoPedido(ByVal doc As String, ByVal data As Date, ByVal impresso As String, ByVal valor As Decimal,
                                       Optional ByVal desconto As Decimal = 0, Optional ByVal nfe As String = Nothing) As String
        ' A SqlParameter whose Value is Nothing is not sent at all. So a missing key is passed as
        ' DBNull.Value, and the order stores NULL and counts as not issued.
        Executa("INSERT INTO Pedido (data, nome, cpf_cnpj, impresso, valor, descontoval, tipopedido, NFe) VALUES (@d, 'CLIENTE TESTE', @doc, @i, @v, @desc, 'N', @nfe)",
                New SqlParameter("@d", data), New SqlParameter("@doc", doc), New SqlParameter("@i", impresso), New SqlParameter("@v", valor),
                New SqlParameter("@desc", desconto), New SqlParameter("@nfe", If(nfe, CObj(DBNull.Value))))
        Return CStr(Dados.Valor("SELECT MAX(numPedido) FROM Pedido"))
    End Function

    ''' <summary>An item of a new product (CFOP 5102 unless given) with its own NCM and the NCM's tax rate.</summary>
    Private Shared Sub NovoItem(ByVal pedido As String, ByVal ncm As String, ByVal taxa As Decimal, ByVal qtd As Decimal,
                                ByVal preco As Decimal, Optional ByVal descontov As Decimal = 0,
                                Optional ByVal cfop As String = "5102", Optional ByVal descricao As String = "PRODUTO")
        ' Each item inserts its own NCM row and product. Callers pass NCM codes no other test
        ' uses, so the tax rate read back for the item is the one given here.
        Executa("INSERT INTO NCM (cod_ncm, impost1) VALUES (@n, @t); INSERT INTO Produtos (descricao, unidade, cod_ncm, cfop) VALUES (@d, 'UN', @n, @c)",
                New SqlParameter("@n", ncm), New SqlParameter("@t", taxa), New SqlParameter("@d", descricao), New SqlParameter("@c", cfop))
        ' The item points at the product just inserted, found as the highest codigo.
        Executa("INSERT INTO Det_Pedido (numPedido, cod_pro, qtd, valor, descontov) VALUES (@p, @c, @q, @v, @d)",
                New SqlParameter("@p", CInt(pedido)), New SqlParameter("@c", CInt(Valor("SELECT MAX(codigo) FROM Produtos"))),
                New SqlParameter("@q", qtd), New SqlParameter("@v", preco), New SqlParameter("@d", descontov))
    End Sub

    ''' <summary>
    ''' Fixed address, CEP, email and state registration. Tests read these back, for example
    ''' "01001-000" and "123456789012", to show the buyer was loaded.
    ''' </summary>
    Private Shared Sub NovoCliente(ByVal doc As String, ByVal nome As String)
        Executa("INSERT INTO cliente (Nome, cpf_cnpj, endereco, bairro, cep, email, ins_estadual) VALUES (@n, @doc, 'RUA DAS FLORES 100', 'CENTRO', '01001-000', 'cliente@example.com', '123456789012')",
                New SqlParameter("@n", nome), New SqlParameter("@doc", doc))
    End Sub

    ''' <summary>
    ''' The log row with the highest sequencia, that is, the entry the last job wrote.
    ''' </summary>
    Private Shared Function UltimaOcorrencia() As String
        Return CStr(Valor("SELECT ocorrencia FROM Ocorrencias WHERE sequencia = (SELECT MAX(sequencia) FROM Ocorrencias)"))
    End Function

    ''' <summary>
    ''' Every box is answered Cancel. The tests compare the list Responde returns with the expected
    ''' message texts.
    ''' </summary>
    Private Shared Function Clica(ByVal botao As Button) As List(Of String)
        Return Responde(DialogResult.Cancel, Nothing, Sub() Formularios.Clica(botao))
    End Function

    ''' <summary>Opens the screen and, given an order number, types it and Enter.</summary>
    Private Shared Function Abre(Optional ByVal pedido As String = Nothing) As List(Of String)
        ' Show itself runs inside Responde, so a box raised while the screen loads is answered and
        ' returned. Loading by number afterwards goes through btnLPedido and Enter (character 13),
        ' and its boxes are not collected.
        Dim msgs = Responde(DialogResult.Cancel, Nothing, Sub() Tela.Show())
        If pedido IsNot Nothing Then
            Formularios.Clica(Tela.btnLPedido)
            Tela.txtPedido.Text = pedido
            Dispara(Tela.txtPedido, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        End If
        Return msgs
    End Function

    ''' <summary>Enter in the CPF/CNPJ box (a MaskedTextBox: Mono raises no KeyPress for it).</summary>
    Private Shared Sub EnterNoDocumento()
        Dispara(Tela.mskCPF, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>A registered buyer's new order (2 x 30.00 and 1 x 40.00), loaded as ParaEmitir does.</summary>
    Private Shared Function PedidoNaTela(ByVal cpf As String, ByVal ncm As String) As String
        ' Items of 2 x 30.00 and 1 x 40.00 add up to the order's 100. The two NCMs at 10% and 5%
        ' give the tax note 60 x 0.10 + 40 x 0.05 = 8.00.
        NovoCliente(cpf, "COMPRADOR " & cpf)
        Dim numero = NovoPedido(cpf, Date.Today, "I", 100)
        NovoItem(numero, ncm & "1", 10, 2, 30)
        NovoItem(numero, ncm & "2", 5, 1, 40)
        ParaEmitir(numero)
        Return numero
    End Function

    ''' <summary>Loads the order with its buyer's address, the municipality set as the Municipios dialog sets it.</summary>
    Private Shared Sub ParaEmitir(ByVal numero As String)
        ' Order of steps: load the order, pick recipient type index 2, then Enter in the document
        ' box to fetch the buyer. The municipality fields are filled last, after the buyer lookup.
        Abre(numero)
        Tela.cmbTipCont.SelectedIndex = 2
        EnterNoDocumento()
        Tela.txtNFeCMu.Text = "3550308"
        Tela.txtNFeMun.Text = "SAO PAULO"
        Tela.txtNFeUF.Text = "SP"
    End Sub

    ''' <summary>An order issued as NF-e this month, loaded on screen; returns the 44-digit key.</summary>
    Private Shared Function EmitidoNaTela(ByVal cpf As String) As String
        ' 2 + 4 + 14 + 23 = 43 characters, and digito adds the 44th. Storing "NFe" plus the key in
        ' Pedido.NFe marks the order as already issued, which Gerar NFe then refuses.
        Dim chave = Cupom.digito("35" & Format(Date.Now, "yyMM") & CNPJ & "55001000000077100000077")
        Abre(NovoPedido(cpf, Date.Today, "I", 50, 0, "NFe" & chave))
        Return chave
    End Function

    ''' <summary>
    ''' Built with backslashes, the way the jobs build it, so it compares equal inside the command
    ''' text in ENT.Txt. Characters 2 to 5 of the key are yyMM, so the folder is "20" followed by
    ''' yyMM.
    ''' </summary>
    Private Shared Function ProcNFe(ByVal chave As String) As String
        Return Formularios.Login.wLocalNFeXML & "\20" & chave.Substring(2, 4) & "\NFe" & chave & "-procNFe.xml"
    End Function

    ''' <summary>
    ''' The procNFe file in the dated folder is what the timer looks for. Before it exists a tick
    ''' writes the PDF command; after it, the tick prints the DANFE and turns the button to "Enviar
    ''' NF-e".
    ''' </summary>
    Private Sub Autoriza(ByVal chave As String)
        Directory.CreateDirectory(Path.Combine(pasta, "xml", "20" & chave.Substring(2, 4)))
        File.WriteAllText(ProcNFe(chave), "<nfeProc/>")
    End Sub

    ''' <summary>The order's row in the list of the period, or Nothing.</summary>
    Private Shared Function Linha(ByVal numero As String) As DataGridViewRow
        ' Compares the first cell as text. It returns Nothing when the order is not in the listed
        ' period, and SairDoDialogoEReabrir polls on exactly that.
        Return Tela.dgvPedidos.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells(0).Value) = numero)
    End Function

    Private Shared Sub DuploClique(ByVal numero As String)
        ' The handler works on the current row, so the cell is selected first. The order must be
        ' in the current list, or Linha returns Nothing and this line throws.
        Tela.dgvPedidos.CurrentCell = Linha(numero).Cells(0)
        Dispara(Tela.dgvPedidos, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Enviar NF-e of the authorised order on screen, to cliente@example.com through the mail
    ''' stand-in; returns the message. The timer stops first: its next tick would print the DANFE
    ''' again over the PDF command.</summary>
    Private Shared Function EnviaNFe() As String
        Tela.Timer1.Stop()
        Tela.txtEmailCli.Text = "cliente@example.com"
        ' Server and port are set on Login right before the click, so the mail goes to the local
        ' server on PortaSmtp whatever an earlier test left there.
        Formularios.Login.wwwSerSMTP = "localhost"
        Formularios.Login.wwwtxtPorta = CStr(PortaSmtp)
        ' The inner assertion expects the single success box. Mensagem then returns the raw
        ' message, so callers can search its headers and the attached XML.
        Return Mensagem(Sub() Assert.Equal({"Arquivo Enviado com sucesso"}, Clica(Tela.btnValidar)))
    End Function

    ''' <summary>
    ''' Each command replaces the file's content, so after a tick or a send it holds only the last
    ''' command. TrimEnd drops the line ending so a whole-string comparison works.
    ''' </summary>
    Private Function Ent() As String
        Return File.ReadAllText(Path.Combine(pasta, "acbr", "ENT.Txt")).TrimEnd()
    End Function

    Private Shared Function Xml(ByVal arquivo As String) As XmlDocument
        Xml = New XmlDocument
        Xml.Load(arquivo)
    End Function

    ''' <summary>
    ''' Takes the last element with the tag. With one item plus totals, "vProd" or "vNF" thus reads
    ''' the note's total. Ending with CPF, a repeated tag is taken from the buyer.
    ''' </summary>
    Private Shared Function No(ByVal doc As XmlDocument, ByVal nome As String) As String
        Dim nos = doc.GetElementsByTagName(nome)
        Return nos(nos.Count - 1).InnerText   ' the last one: vProd of the total, not of an item
    End Function

    ''' <summary>Validar, then Gerar NFe, on the order on screen: the XMLs they write (validation
    ''' folder, UniNFe send folder).</summary>
    Private Function ValidaEGera() As XmlDocument()
        ' Validar must raise no box and leave exactly one file in the validation folder. Single
        ' fails otherwise, so this runs once per test.
        Assert.Empty(Clica(Tela.btnValidar))
        Dim validado = Xml(Directory.GetFiles(Path.Combine(pasta, "vali")).Single())
        ' Gerar's one message is "NFe <key> Confirmada", so the second word is the key. The copy
        ' written next to the exe is registered for Dispose.
        Dim chave = Clica(Tela.btnGerNFe).Single().Split(" "c)(1)
        noPrograma.Add("NFe" & chave & ".xml")
        Return {validado, Xml(Path.Combine(pasta, "nfe", "NFe" & chave & "-nfe.xml"))}
    End Function

    '------------------------------------------------------------ jobs

    <Fact>
    Public Sub AbreComProximaNFeEModoDaEmpresa()
        ' With numnfe 41 the screen offers 42 as the next number. The mode text is shown as
        ' stored.
        Executa("UPDATE Empresa SET numnfe = 41, modonfe = '1 - Produção'")
        ' Access level "2" instead of the constructor's "5" hides GroupBox2. The next test's
        ' constructor sets "5" again.
        Formularios.Login.wAcesso = "2"
        Assert.Empty(Abre())
        Assert.Equal("42", Tela.txtNumNota.Text)
        Assert.Equal("1 - Produção", Tela.lblCondNFe.Text)
        Assert.False(Tela.GroupBox2.Visible)
    End Sub

    <Fact>
    Public Sub PedidoCarregaPeloNumero()
        Dim numero = NovoPedido("52998224725", Date.Today, "I", 95, 5)
        ' Items 2 x 30 less 2 x 2.00 = 56, plus 1 x 40 at 0%. The tax note is 56 x 0.10 + 40 x 0 =
        ' 5.60.
        NovoItem(numero, "1001001", 10, 2, 30, 2)   ' item discount 2 x 2.00
        NovoItem(numero, "1001002", 0, 1, 40)
        ' One payment row in Caixa for the order gives the one row expected in dgvPgto.
        Executa("INSERT INTO Caixa (formapgto, numpedido, valorcred) VALUES (1, @p, 95)", New SqlParameter("@p", CInt(numero)))
        Abre(numero)
        Assert.Equal("529.982.247-25", Tela.mskCPF.Text)
        Assert.Equal("Livre para Emissão", Tela.lblNFe.Text)
        Assert.Equal("91,00", Tela.txtTotal.Text)          ' 56 + 40 - 5
        Assert.Equal("9,00", Tela.txtDesconto.Text)        ' 4 on the item + 5 on the order
        Assert.Equal(1, Tela.dgvPgto.RowCount)
        Assert.StartsWith("Tributo aprox.: R$ 5,60 Estadual", Tela.txtNFeObs.Text)
    End Sub

    <Fact>
    Public Sub PedidoCarregaPeloDuploCliqueNaLista()
        NovoCliente("45678912000155", "EMPRESA COMPRADORA")
        ' An order not marked "I" still appears in the list, so it can be double-clicked. The
        ' email typed first must be replaced by the buyer's.
        Dim numero = NovoPedido("45678912000155", Date.Today, "", 40)
        Abre()
        Tela.txtEmailCli.Text = "anterior@example.com"
        DuploClique(numero)
        Assert.Equal(numero, Tela.txtPedido.Text)
        Assert.Equal("CNPJ", Tela.cmbCPF_CNPJ.Text)
        Assert.Equal("EMPRESA COMPRADORA", Tela.txtNome.Text)
        Assert.Equal("123456789012", Tela.txtNFeIE.Text)
        Assert.Equal("CLIENTE@EXAMPLE.COM", Tela.txtEmailCli.Text.ToUpper)
    End Sub

    <Fact>
    Public Sub ListaDoPeriodoSomaImpressosERecarregaSozinha()
        ' A past day used by no other test, so the list for it holds only these orders.
        Dim dia As New Date(2003, 2, 14)
        NovoPedido("11144477735", dia, "I", 25.5D)
        NovoPedido("11144477735", dia, "", 10)
        Abre()
        Tela.dtpDataImpF.Value = dia
        Tela.dtpDataImpI.Value = dia
        Assert.Equal(2, Tela.dgvPedidos.RowCount)
        ' Only the "I" order is summed: 25.50, while the 10.00 one is left out.
        Assert.Equal("R$ 25,50", Tela.Label9.Text)
        NovoPedido("11144477735", dia, "I", 4.5D)
        ' Twenty ticks are enough for the timer to reload the list. After that the new 4.50 order
        ' brings the sum to 30.00.
        For i = 1 To 20
            Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
        Next
        Assert.Equal("R$ 30,00", Tela.Label9.Text)
    End Sub

    ''' <summary>Validar leaves its own sum of the approximate tax; an order loaded after it, by
    ''' double-click or by number, shows its own note.</summary>
    <Fact>
    Public Sub NotaDeTributosNaoAcumulaAoRecarregar()
        Dim numero = PedidoNaTela("27474468085", "200600")
        Assert.StartsWith("Tributo aprox.: R$ 8,00 ", Tela.txtNFeObs.Text)   ' 60 x 10% + 40 x 5%
        Assert.Empty(Clica(Tela.btnValidar))
        DuploClique(numero)
        ' Reloading after Validar still shows 8,00, not a sum of 16,00 carried over from the
        ' earlier run.
        Assert.StartsWith("Tributo aprox.: R$ 8,00 ", Tela.txtNFeObs.Text)
        Assert.Empty(Clica(Tela.btnValidar))
        Abre(numero)
        Assert.StartsWith("Tributo aprox.: R$ 8,00 ", Tela.txtNFeObs.Text)
    End Sub

    <Fact>
    Public Sub CompradorBuscadoPeloDocumento()
        NovoCliente("85319027460", "MARIA COMPRADORA")
        Abre()
        Tela.cmbCPF_CNPJ.SelectedIndex = 1
        ' In a MaskedTextBox "," is the thousands placeholder. It shows the culture's separator,
        ' which is why the CNPJ appears with dots elsewhere.
        Assert.Equal("00,000,000/0000-00", Tela.mskCPF.Mask)
        ' Back to CPF before typing the 11 digits, so Enter searches by CPF.
        Tela.cmbCPF_CNPJ.SelectedIndex = 0
        Tela.mskCPF.Text = "85319027460"
        EnterNoDocumento()
        Assert.Equal("MARIA COMPRADORA", Tela.txtNome.Text)
        Assert.Equal("01001-000", Tela.txtNFeCEP.Text)
        Assert.Equal("CLIENTE@EXAMPLE.COM", Tela.txtEmailCli.Text.ToUpper)
    End Sub

    <Fact>
    Public Sub MunicipioAbreComoDialogo()
        Abre()
        ' A form opened as a dialog appears in Responde's list as its bracketed type name. Here it
        ' is answered Yes.
        Assert.Equal({"[Municipios]"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnMunicipio)))
    End Sub

    <Fact>
    Public Sub TipoDoDestinatarioLiberaIEEFiltraTeclas()
        Abre()
        Tela.cmbTipCont.SelectedIndex = 0
        Tela.txtNFeIE.Text = "123"
        ' Type index 2 both disables the state registration box and clears the "123" typed before.
        Tela.cmbTipCont.SelectedIndex = 2
        Assert.False(Tela.txtNFeIE.Enabled)
        Assert.Equal("", Tela.txtNFeIE.Text)
        Tela.cmbTipCont.SelectedIndex = 0
        Dim letra As New KeyPressEventArgs("a"c)
        ' Once re-enabled, the box swallows a letter: the handler sets KeyChar to ChrW(0).
        Dispara(Tela.txtNFeIE, "OnKeyPress", letra)
        Assert.True(Tela.txtNFeIE.Enabled)
        Assert.Equal(ChrW(0), letra.KeyChar)
    End Sub

    <Fact>
    Public Sub ValidarGravaXmlNaPastaDeValidacao()
        PedidoNaTela("39053344705", "200300")
        Assert.Empty(Clica(Tela.btnValidar))
        Dim doc = Xml(Directory.GetFiles(Path.Combine(pasta, "vali")).Single())
        Assert.Equal("39053344705", No(doc, "CPF"))
        Assert.Equal("100.00", No(doc, "vNF"))
        ' Validar writes only to the validation folder. Nothing reaches the send folder until
        ' Gerar NFe.
        Assert.Empty(Directory.GetFiles(Path.Combine(pasta, "nfe")))
    End Sub

    <Fact>
    Public Sub GerarNFeGravaXmlParaUniNFeNumeraERegistra()
        ' numnfe 6 means this note takes number 7. The assertions below follow that 7 through the
        ' key, the XML, the table and the log.
        Executa("UPDATE Empresa SET numnfe = 6, modonfe = '1 - Produção'")
        Dim numero = PedidoNaTela("93541134780", "200400")
        Dim msgs = Clica(Tela.btnGerNFe)
        Dim arquivo = Directory.GetFiles(Path.Combine(pasta, "nfe")).Single()
        ' Skips the "NFe" prefix of the file name to read the 44-digit key.
        Dim chave = Path.GetFileName(arquivo).Substring(3, 44)
        noPrograma.Add("NFe" & chave & ".xml")
        Assert.Equal({"NFe " & chave & " Confirmada"}, msgs)
        Assert.Equal("NFe" & chave & "-nfe.xml", Path.GetFileName(arquivo))
        ' Layout as checked: "35", yyMM, CNPJ, "55001", nine-digit number "000000007", "1", then
        ' the order number padded to 8. Order 123 gives "00000123".
        Assert.Equal("35" & Format(Date.Now, "yyMM") & CNPJ & "550010000000071" & numero.PadLeft(8, "0"c), chave.Substring(0, 43))
        Dim soma = 0   ' check digit: mod 11, weights 2..9 from the right
        For i = 0 To 42
            ' i = 0 is the rightmost of the 43 digits with weight 2, and weights run up to 9 and
            ' repeat. A sum of 100 leaves remainder 1, giving digit 0; a sum of 105 leaves 6,
            ' giving 11 - 6 = 5.
            soma += CInt(chave.Substring(42 - i, 1)) * (2 + i Mod 8)
        Next
        Assert.Equal(If(soma Mod 11 < 2, 0, 11 - soma Mod 11).ToString, chave.Substring(43))
        Dim doc = Xml(arquivo)
        Assert.Equal("NFe" & chave, doc.GetElementsByTagName("infNFe")(0).Attributes("Id").Value)
        Assert.Equal("7", No(doc, "nNF"))
        Assert.Equal("100.00", No(doc, "vProd"))
        ' The copy next to the exe must be byte for byte the file sent.
        Assert.Equal(File.ReadAllText(arquivo), File.ReadAllText(Path.Combine(Application.StartupPath, "NFe" & chave & ".xml")))
        Assert.Equal("NFe" & chave, CStr(Valor("SELECT NFe FROM Pedido WHERE numPedido = @p", New SqlParameter("@p", CInt(numero)))))
        Assert.Equal("7", CStr(Valor("SELECT numnfe FROM Empresa")))
        Assert.Equal("8", Tela.txtNumNota.Text)
        ' The user name comes from UsernameTextBox, set to "caixa1" in the constructor.
        Assert.Equal("NFe 000000007 Gerada por caixa1", UltimaOcorrencia())
    End Sub

    <Fact>
    Public Sub GerarNFeRecusaPedidoJaEmitidoOuDocumentoInvalido()
        EmitidoNaTela("16899535009")
        Tela.txtNFeUF.Text = "SP"
        Tela.cmbTipCont.SelectedIndex = 2
        ' Refused because the order already carries a stored key.
        Assert.Equal({"Não será possível gerar esta NFe, pois consta sua existência"}, Clica(Tela.btnGerNFe))
        PedidoNaTela("12345678900", "200500")
        ' 12345678900 fails the CPF check digits, so no file is written.
        Assert.Equal({"CPF Inválido"}, Clica(Tela.btnGerNFe))
        Tela.cmbNatOper.SelectedIndex = 1
        ' Nature-of-operation index 1 needs a referenced key, and none is given here.
        Assert.Equal({"Este tipo de NF-e precisa ser Referenciada"}, Clica(Tela.btnGerNFe))
        Assert.Empty(Directory.GetFiles(Path.Combine(pasta, "nfe")))
    End Sub

    <Fact>
    Public Sub AutorizacaoEsperadaEDanfeImpressoPeloACBr()
        Dim chave = EmitidoNaTela("74261395819")
        ' Before the authorised XML exists, a tick writes the PDF command for the expected path.
        Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal("NFE.ImprimirDanfePDF(" & ProcNFe(chave) & ")", Ent())
        Autoriza(chave)
        ' With the procNFe present, the tick switches to printing the DANFE and to sending.
        Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal("Enviar NF-e", Tela.btnValidar.Text)
        Assert.Equal("NFE.ImprimirDanfe(" & ProcNFe(chave) & ", , , ,1)", Ent())
    End Sub

    <Fact>
    Public Sub EnviarNFeGeraPdfEChegaAoEmail()
        Dim chave = EmitidoNaTela("28461937546")
        Autoriza(chave)
        Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
        Dim email = EnviaNFe()
        Assert.Equal("NFE.ImprimirDanfePDF(" & ProcNFe(chave) & ")", Ent())
        Assert.Contains("X-Envelope-To: <cliente@example.com>", email)
        ' The attachment is the procNFe written by Autoriza, with its content right after the part
        ' headers.
        Assert.Contains("filename=NFe" & chave & "-procNFe.xml" & vbCrLf & vbCrLf & "<nfeProc/>", email)
    End Sub

    ''' <summary>An order made in Pedido, issued as NF-e to the folders that ArqNFe.Prn and
    ''' ArqNFeRet.Prn name, is answered by UniNFe's stand-in: the returns grid shows the reason and,
    ''' once the authorised XML is found, the DANFE goes to ACBr and the button turns to sending.</summary>
    <Fact>
    Public Sub NFeDoPedidoAutorizadaPeloUniNFe()
        ' "/tmp/privovia-nfe-" is 18 characters and the suffix 14, so the trailing "/" is the 33rd
        ' character. The cut at 33 below then ends exactly at this folder.
        Dim uninfe As String = "/tmp/privovia-nfe-" & Guid.NewGuid.ToString("N").Substring(0, 14) & "/"
        Dim programa As String = Path.Combine(pasta, "programa")
        Directory.CreateDirectory(programa)
        ' The two .Prn files name the send and return folders. The external process is started
        ' with this program folder, so both sides share the two folders.
        File.WriteAllText(Path.Combine(programa, "ArqNFe.Prn"), uninfe & "Envio")
        File.WriteAllText(Path.Combine(programa, "ArqNFeRet.Prn"), uninfe & "Retorno")
        Dim servidor As Process = Inicia(Dotnet("UniNFe", """" & programa & """"), "watching")
        Try
            With Formularios.Login   ' as Login_Load reads the two files
                .wLocalNFe = uninfe & "Envio"
                .wLocalNFeRet = uninfe & "Retorno"
                ' First 33 characters of the send folder, that is, the base folder with its slash,
                ' followed by "Enviado\Autorizados".
                .wLocalNFeXML = Mid(.wLocalNFe, 1, 33) & "Enviado\Autorizados"
            End With
            NovoCliente("15350946056", "COMPRADOR DO PEDIDO")
            ' The payment form is deleted first, so running the test again does not insert code 74
            ' twice.
            Executa("DELETE FROM FormaPgto WHERE codigo = 74; INSERT INTO FormaPgto (codigo, forma, estatus, tipoforma) VALUES (74, 'Dinheiro NFe', 'A', 'V')")
            Executa("INSERT INTO NCM (cod_ncm, impost1) VALUES ('73089010', 8); INSERT INTO Produtos (descricao, unidade, venda, qtd, qtdminima, cod_ncm, cfop) VALUES ('TELHA NFE', 'UN', 25, 100, 1000, '73089010', '5102')")
            Dim pedido As Pedido = Global.PrivoVia.My.MyProject.Forms.Pedido
            pedido.Show()
            ' "0" and Enter start a new order. Enter in the document box then loads the buyer
            ' registered above.
            pedido.txtPedido.Text = "0"
            Dispara(pedido.txtPedido, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            pedido.mskCPF.Text = "153.509.460-56"
            Dispara(pedido.mskCPF, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            pedido.txtCodigo.Text = CStr(Valor("SELECT MAX(codigo) FROM Produtos"))
            pedido.txtQtd.Text = "4"
            Dispara(pedido.txtQtd, "OnValidating", New ComponentModel.CancelEventArgs())
            ' Enter in the observation box raises a box, answered Yes, before btnAtualiza saves.
            ' Four units at 25 make the order.
            Responde(DialogResult.Yes, Nothing, Sub() Dispara(pedido.txtObservacao, "OnKeyPress", New KeyPressEventArgs(ChrW(13))))
            Formularios.Clica(pedido.btnAtualiza)
            Dim numero As String = pedido.txtPedido.Text
            pedido.Close()

            ParaEmitir(numero)
            Dim chave As String = Clica(Tela.btnGerNFe).Single().Split(" "c)(1)
            Dim resposta As String = Path.Combine(uninfe, "Retorno", chave & "-pro-rec.xml")
            ' Waits at most 100 x 100 ms, about 10 seconds, for the return file of this key.
            For i = 1 To 100
                If File.Exists(resposta) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' Closing and reopening loads the screen again, now with the return file present in
            ' the grid.
            Tela.Close()
            Abre(numero)
            Tela.dgvRetorno.CurrentCell = Tela.dgvRetorno.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("Name").Value) = chave & "-pro-rec.xml").Cells(0)
            Dispara(Tela.dgvRetorno, "OnClick", EventArgs.Empty)
            Assert.Equal("Autorizado o uso da NF-e", Tela.txtRetornoNFe.Text)
            Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
            Assert.Equal("Enviar NF-e", Tela.btnValidar.Text)
            Assert.Equal("NFE.ImprimirDanfe(" & ProcNFe(chave) & ", , , ,1)", Ent())
            ' The path is built with backslashes for the command text. It is turned into slashes
            ' to read the file here.
            Assert.Contains("<chNFe>" & chave & "</chNFe>", File.ReadAllText(ProcNFe(chave).Replace("\", "/")))
        Finally
            ' Runs even when an assertion fails, so the process and its folders never outlive the
            ' test.
            servidor.Kill()
            Directory.Delete(uninfe, True)
        End Try
    End Sub

    <Fact>
    Public Sub RevalidarReenviaXmlAoUniNFe()
        Dim chave = EmitidoNaTela("61725394855")
        noPrograma.Add("NFe" & chave & ".xml")
        ' Re-validate takes the copy next to the exe and writes it unchanged into the send folder
        ' as "-nfe.xml".
        File.WriteAllText(Path.Combine(Application.StartupPath, "NFe" & chave & ".xml"), "<NFe/>")
        Assert.Equal({"NF-e NFe" & chave & " Reenviada"}, Clica(Tela.btnVerNFe))
        Assert.Equal("<NFe/>", File.ReadAllText(Path.Combine(pasta, "nfe", "NFe" & chave & "-nfe.xml")))
    End Sub

    <Fact>
    Public Sub RetornosDaSefazMostramMotivo()
        For Each m In {"a", "b"}
            ' Two return files, so the test shows that the clicked row, not the first one, gives
            ' the reason.
            File.WriteAllText(Path.Combine(pasta, "ret", m & "-pro-rec.xml"), "<retConsReciNFe><protNFe><infProt><xMotivo>Motivo " & m & "</xMotivo></infProt></protNFe></retConsReciNFe>")
        Next
        Abre()
        Tela.dgvRetorno.CurrentCell = Tela.dgvRetorno.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Name").Value) = "b-pro-rec.xml").Cells(0)
        Dispara(Tela.dgvRetorno, "OnClick", EventArgs.Empty)
        Assert.Equal("Motivo b", Tela.txtRetornoNFe.Text)
    End Sub

    <Fact>
    Public Sub CancelamentoGravaEventoParaUniNFe()
        Dim chave = EmitidoNaTela("12345678909")
        ' The cancellation reads the key, with its prefix, from this box together with the
        ' protocol and reason.
        Tela.txtNumNfe.Text = "NFe" & chave
        Tela.txtProtAutorizacao.Text = "135250000012345"
        Tela.txtMotCancelamento.Text = "Pedido digitado em duplicidade"
        noPrograma.Add("NFe" & chave & "-ped-can.txt")
        ' The confirmation is answered Yes; only the last message is checked.
        Assert.Equal("NFe NFe" & chave & " Cancelada", Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnCancNFe)).Last)
        Dim linhas = File.ReadAllLines(Path.Combine(pasta, "nfe", "NFe" & chave & "-ped-can.txt"))
        ' Event 110111 for the key, with sequence "01".
        Assert.Contains("Id|ID110111" & chave & "01", linhas)
        Assert.Contains("CNPJ|" & CNPJ, linhas)
        Assert.Contains("nProt|135250000012345", linhas)
        Assert.Equal(linhas, File.ReadAllLines(Path.Combine(Application.StartupPath, "NFe" & chave & "-ped-can.txt")))
        Assert.Equal("Cancelamento de NFe NFe" & chave, UltimaOcorrencia())
    End Sub

    <Fact>
    Public Sub CartaDeCorrecaoGravaEventoParaUniNFe()
        Dim chave = EmitidoNaTela("52998224725")
        noPrograma.Add("NFe" & chave & "-01-env-cce.txt")
        ' The second argument is the text typed into the input the job asks for: the correction.
        Responde(DialogResult.Yes, "Numero do endereco e 100", Sub() Formularios.Clica(Tela.btnCarCor))
        Dim linhas = File.ReadAllLines(Path.Combine(pasta, "nfe", "NFe" & chave & "-01-env-cce.txt"))
        ' Event 110110, sequence "01", for the correction letter.
        Assert.Contains("Id|ID110110" & chave & "01", linhas)
        Assert.Contains("CNPJ|" & CNPJ, linhas)
        Assert.Contains("xCorrecao|Numero do endereco e 100", linhas)
        Assert.Equal("CC de NFe NFe" & chave, UltimaOcorrencia())
    End Sub

    <Fact>
    Public Sub EnviarXmlChegaAoFtp()
        Dim chave = EmitidoNaTela("11144477735")
        noPrograma.Add("NFe" & chave & ".xml")
        File.WriteAllText(Path.Combine(Application.StartupPath, "NFe" & chave & ".xml"), "<NFe/>")
        Assert.Equal({"NF-e Encaminhada"}, Clica(Tela.btnEnvXML))
        ' The FTP folder receives the copy from next to the exe, under "NFe".
        Assert.Equal("<NFe/>", File.ReadAllText(Path.Combine(Ftp, "NFe", "NFe" & chave & ".xml")))
    End Sub

    <Fact>
    Public Sub ReceberXmlChegaAoFtp()
        Dim chave = EmitidoNaTela("93541134780")
        File.WriteAllText(Path.Combine(Ftp, "NFe", "NFe" & chave & "-nfe.xml"), "<NFe>corrigida</NFe>")
        ' The downloaded file overwrites the one in the send folder.
        Assert.Equal("Download completo! ", Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnRecXML)).Last)
        Assert.Equal("<NFe>corrigida</NFe>", File.ReadAllText(Path.Combine(pasta, "nfe", "NFe" & chave & "-nfe.xml")))
    End Sub

    <Fact>
    Public Sub ImprimeListaDosPedidosImpressos()
        Dim dia As New Date(2004, 3, 21)
        Dim a = NovoPedido("11144477735", dia, "I", 12)
        NovoPedido("11144477735", dia, "", 99)
        Abre()
        Tela.dtpDataImpF.Value = dia
        Tela.dtpDataImpI.Value = dia
        ' impre.bat prints Texto.txt from the folder named in ArqImp.Prn
        noPrograma.Add("ArqImp.Prn")
        ' ArqImp.Prn is written next to the exe, pointing at this test's print folder, and
        ' registered for Dispose.
        File.WriteAllText(Path.Combine(Application.StartupPath, "ArqImp.Prn"), Formularios.Login.wLocalImp)
        ' the window's timer reloads the list while "Deseja Imprimir?" is open
        Dim relogio As New Timer With {.Interval = 10}
        AddHandler relogio.Tick,
            Sub()
                If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                relogio.Stop()
                For i = 1 To 20
                    Dispara(Tela.Timer1, "OnTick", EventArgs.Empty)
                Next
            End Sub
        relogio.Start()
        Dim texto = Impresso(Sub() Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnImpSat)))
        ' Only the "I" order is printed and totalled; the 99.00 one is left out even after the
        ' reload.
        Assert.Contains(a & " N R$ 12,00", texto)
        Assert.Contains("TOTAL..(I).R$ 12,00", texto)
    End Sub

    <Fact>
    Public Sub EnvioDeCopiasAbreComoDialogo()
        Abre()
        ' The copy-sending window opens as a dialog and is answered Yes.
        Assert.Equal({"[CompactArq]"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnTCup)))
    End Sub

    ''' <summary>Principal opens the window as a dialog: Sair only hides it and its timer goes on,
    ''' list refresh included. Opened again, its clock and list run.</summary>
    <Fact>
    Public Sub SairDoDialogoEReabrir()
        Dim numero As String = Nothing
        Dim hora As String = Nothing
        Dim inicio As Date
        ' The PlNFe click shows the window as a dialog and blocks, so this timer drives it from
        ' inside. On the first visible tick it adds an order and notes the clock. Later it waits
        ' until the order is listed or 10 s pass, then clicks Sair.
        Dim relogio As New Timer With {.Interval = 100}
        AddHandler relogio.Tick,
            Sub()
                If Not Tela.Visible Then Return
                If numero Is Nothing Then
                    numero = NovoPedido("11144477735", Date.Today, "I", 7)
                    hora = Tela.Label10.Text
                    inicio = Date.Now
                ElseIf Linha(numero) IsNot Nothing OrElse Date.Now > inicio.AddSeconds(10) Then
                    relogio.Stop()
                    Formularios.Clica(Tela.Button1)
                End If
            End Sub
        relogio.Start()
        ' Returns once Sair hides the window.
        Dispara(Formularios.Principal.PlNFe, "OnClick")
        ' Ticks while hidden must not fail.
        For i = 1 To 20
            Dispara(Tela.Timer1, "OnTick")
        Next
        ' Cleared so the second session adds a new order and waits for it again.
        numero = Nothing
        relogio.Start()
        Dispara(Formularios.Principal.PlNFe, "OnClick")
        ' The new order is listed, and the clock differs from the one read in the first session.
        Assert.NotNull(Linha(numero))
        Assert.NotEqual(hora, Tela.Label10.Text)
        ' Sair only hid it, so the instance is disposed here.
        Tela.Dispose()
    End Sub

    ''' <summary>After an authorised order, another order loaded by number or by double-click is
    ''' validated again; the authorised one, reloaded, is sent by mail.</summary>
    <Fact>
    Public Sub OutroPedidoDepoisDoAutorizadoVoltaAValidar()
        NovoCliente("39053344705", "COMPRADOR SEGUINTE")
        Dim outro = NovoPedido("39053344705", Date.Today, "I", 60)
        NovoItem(outro, "2008001", 10, 2, 30)
        Dim chave = EmitidoNaTela("28461937546")
        ' The order number on screen is that of the issued order.
        Dim autorizado = Tela.txtPedido.Text
        Autoriza(chave)
        Dispara(Tela.Timer1, "OnTick")
        Abre(outro)
        Assert.Equal("Validar NF-e", Tela.btnValidar.Text)
        DuploClique(autorizado)
        Dispara(Tela.Timer1, "OnTick")
        Assert.Equal("Enviar NF-e", Tela.btnValidar.Text)
        DuploClique(outro)
        ' Loading the other order resets the button to red "Validar NF-e", even after the
        ' authorised one was shown.
        Assert.Equal(Drawing.Color.Red, Tela.btnValidar.ForeColor)
        Assert.Equal("Validar NF-e", Tela.btnValidar.Text)
        Tela.txtNFeCMu.Text = "3550308"
        Tela.txtNFeMun.Text = "SAO PAULO"
        Tela.txtNFeUF.Text = "SP"
        Assert.Empty(Clica(Tela.btnValidar))
        ' The XML written is the other order's, with its buyer's CPF.
        Assert.Equal("39053344705", No(Xml(Directory.GetFiles(Path.Combine(pasta, "vali")).Single()), "CPF"))
        DuploClique(autorizado)
        Dispara(Tela.Timer1, "OnTick")
        Assert.Contains("filename=NFe" & chave & "-procNFe.xml", EnviaNFe())
    End Sub

    ''' <summary>Each job closes the readers it opens: the screen, an order by number and by
    ''' double-click, the buyer by document, Validar and Gerar run on a pool of three connections.</summary>
    <Fact>
    Public Sub TrabalhosFechamOsLeitores()
        NovoCliente("33698027089", "COMPRADOR LEITORES")
        Dim numero = NovoPedido("33698027089", Date.Today, "I", 100)
        NovoItem(numero, "2009001", 10, 2, 30)
        NovoItem(numero, "2009002", 5, 1, 40)
        ' Close before Abre, so the screen's whole load runs inside the check.
        SemVazamento(2, Sub()
                            Tela.Close()
                            Abre(numero)
                        End Sub)
        SemVazamento(2, Sub() EnterNoDocumento())
        SemVazamento(2, Sub() DuploClique(numero))
        ParaEmitir(numero)
        SemVazamento(2, Sub() Assert.Empty(Clica(Tela.btnValidar)))
        ' Gerar's key is taken inside the action so its copy is still registered for Dispose.
        SemVazamento(1, Sub() noPrograma.Add("NFe" & Clica(Tela.btnGerNFe).Single().Split(" "c)(1) & ".xml"))
    End Sub

    ''' <summary>A return of goods bought under tax substitution (CFOP 1403) goes out as 5411.</summary>
    <Fact>
    Public Sub DevolucaoDeCompraComSubstituicaoUsaCfop5411()
        NovoCliente("98263630304", "FORNECEDOR DEVOLUCAO")
        Dim numero = NovoPedido("98263630304", Date.Today, "I", 40)
        NovoItem(numero, "2010001", 0, 1, 40, 0, "1403")
        ParaEmitir(numero)
        Tela.cmbNatOper.SelectedIndex = 1
        ' Nature index 1 needs a referenced key, so a valid 44-digit one is built with digito.
        Tela.txtNFRef1.Text = Cupom.digito("35" & Format(Date.Now, "yyMM") & CNPJ & "55001000000005100000005")
        ' Both the validated XML and the one sent give 5411.
        For Each doc In ValidaEGera()
            Assert.Equal("5411", No(doc, "CFOP"))
        Next
    End Sub

    ''' <summary>A product, the buyer's district, the shop's name and district with "&amp;" or "&lt;"
    ''' still give well-formed XML with the text as typed.</summary>
    <Fact>
    Public Sub TextosComEComercialNoXml()
        ' These two Login fields are not reset by the constructor, so they are saved here and
        ' restored in Finally.
        Dim bairro = Formularios.Login.wEmpBairro
        Dim razao = Formularios.Login.wEmpreRazao
        Formularios.Login.wEmpBairro = "JARDIM A & B"
        Formularios.Login.wEmpreRazao = "SILVA & FILHOS LTDA"
        Try
            NovoCliente("22397653990", "COMPRADOR TEXTOS")
            Dim numero = NovoPedido("22397653990", Date.Today, "I", 40)
            NovoItem(numero, "2011001", 0, 1, 40, 0, "5102", "PARAFUSO & PORCA <M6>")
            ParaEmitir(numero)
            Tela.txtNFeBai.Text = "VILA C & D"
            For Each doc In ValidaEGera()
                Assert.Equal("PARAFUSO & PORCA <M6>", No(doc, "xProd"))
                ' The first xNome is the issuer's, and the xBairro values come issuer first, then
                ' buyer.
                Assert.Equal("SILVA & FILHOS LTDA", doc.GetElementsByTagName("xNome")(0).InnerText)
                Assert.Equal({"JARDIM A & B", "VILA C & D"}, doc.GetElementsByTagName("xBairro").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray())
            Next
        Finally
            Formularios.Login.wEmpBairro = bairro
            Formularios.Login.wEmpreRazao = razao
        End Try
    End Sub

    ''' <summary>The order's discount is shared over the items by their value, in cents, and the item
    ''' discounts add up to the note's: 3 x 10.00 with 10.00 off gives 3.33, 3.33 and 3.34.</summary>
    <Fact>
    Public Sub DescontoDoPedidoRateadoSomaODaNota()
        NovoCliente("00488180031", "COMPRADOR DESCONTO")
        ' Order value 20 equals 3 x 10.00 less the 10.00 off.
        Dim numero = NovoPedido("00488180031", Date.Today, "I", 20, 10)
        For i = 1 To 3
            NovoItem(numero, "201200" & i, 0, 1, 10)
        Next
        ParaEmitir(numero)
        For Each doc In ValidaEGera()
            ' 10 / 3 rounds to 3.33 twice, and the last item takes the rest: 10.00 - 6.66 = 3.34.
            Assert.Equal({"3.33", "3.33", "3.34"}, doc.GetElementsByTagName("det").Cast(Of XmlElement)().Select(Function(d) d.GetElementsByTagName("vDesc")(0).InnerText).ToArray())
            Assert.Equal("10.00", doc.GetElementsByTagName("ICMSTot")(0)("vDesc").InnerText)
            Assert.Equal("20.00", No(doc, "vNF"))
        Next
    End Sub

    ''' <summary>After "CNPJ Inválido" the box keeps its CNPJ mask, so the right one can be typed.</summary>
    <Fact>
    Public Sub CnpjInvalidoPodeSerRedigitado()
        NovoCliente("11222333000100", "EMPRESA DE CNPJ ERRADO")
        Dim numero = NovoPedido("11222333000100", Date.Today, "I", 40)
        NovoItem(numero, "2013001", 0, 1, 40)
        ParaEmitir(numero)
        For Each botao In {Tela.btnValidar, Tela.btnGerNFe}
            ' 11222333000100 has wrong check digits. Retyping the right ones must show them
            ' formatted by the CNPJ mask still in place.
            Tela.mskCPF.Text = "11222333000100"
            Assert.Equal({"CNPJ Inválido"}, Clica(botao))
            Tela.mskCPF.Text = "11222333000181"
            Assert.Equal("11.222.333/0001-81", Tela.mskCPF.Text)
        Next
    End Sub

    ''' <summary>An order whose key was stored without its "NFe" prefix: the correction letter and
    ''' the cancellation do nothing instead of failing halfway.</summary>
    <Fact>
    Public Sub ChaveSemPrefixoNaoGeraEventos()
        Dim chave = Cupom.digito("35" & Format(Date.Now, "yyMM") & CNPJ & "55001000000078100000078")
        ' Stored without "NFe", so the jobs that expect the prefix find no usable key.
        Abre(NovoPedido("79855663098", Date.Today, "I", 50, 0, chave))
        ' Registered in case a job writes the files without the prefix next to the exe.
        noPrograma.Add(chave & "-01-env-cce.txt")
        noPrograma.Add(chave & "-ped-can.txt")
        Assert.Empty(Responde(DialogResult.Yes, "Numero do endereco e 100", Sub() Formularios.Clica(Tela.btnCarCor)))
        Tela.txtNumNfe.Text = "NFe" & chave
        Tela.txtProtAutorizacao.Text = "135250000012345"
        Tela.txtMotCancelamento.Text = "Pedido digitado em duplicidade"
        Assert.Empty(Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(Tela.btnCancNFe)))
        Assert.Empty(Directory.GetFiles(Path.Combine(pasta, "nfe")))
    End Sub

    ''' <summary>When the XML cannot be built (here: the company has no CNPJ yet), Validar and Gerar
    ''' leave no empty XML for UniNFe.</summary>
    <Fact>
    Public Sub XmlQueFalhaNaoDeixaArquivoVazio()
        PedidoNaTela("43966982080", "201400")
        ' The company has no CNPJ, so building the XML fails. The next test's constructor sets it
        ' again.
        Formularios.Login.wEmpreCnpj = ""
        For Each botao In {Tela.btnValidar, Tela.btnGerNFe}
            ' Handlers are invoked through reflection, so a failure arrives as
            ' TargetInvocationException. It is swallowed, and only the files left behind are
            ' checked.
            Try
                Clica(botao)
            Catch ex As TargetInvocationException
            End Try
        Next
        For Each p In {"vali", "nfe"}
            Assert.Empty(Directory.GetFiles(Path.Combine(pasta, p)))
        Next
    End Sub

    <Fact>
    Public Sub SairFechaATela()
        Abre()
        Dim f = Tela
        ' Opened with Show rather than as a dialog, Sair closes and disposes the form.
        Formularios.Clica(f.Button1)
        Assert.True(f.IsDisposed)
    End Sub
End Class
