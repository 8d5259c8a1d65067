' Loads and totals a sales order on the Pedido form and handles entry of the order number. When
' Enter is pressed in txtPedido, an existing order is opened: it is optionally locked, its fields
' are filled, and CarregaGrid, CarregaGrid2 and CarregaGrid3 run. A zero or empty number instead
' creates a new order and reads its number back. CarregaGrid2 must run before CarregaGrid3,
' because CarregaGrid3 reads the net total that CarregaGrid2 leaves in lblTotalNota and the
' dgvItens row count. The form-level fields wdados, wControleGrid, wmin and wdesconto are shared
' across these methods, and btnSair_Click releases the lock on the order before closing.
Imports System.Data.SqlClient
Imports Ionic.Zip
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the order's items to dgvItens and fills the totals. Label16 gets the gross total from
    ''' TotalPedido, Label10 the discount descontoval, and lblTotalNota the net total. lblPedEntre
    ''' gets the total for the chosen delivery date. lblStatPed gets a status that compares the
    ''' programmed quantity with the ordered quantity.
    ''' </summary>
    Private Sub CarregaGrid2()
        Dim x As New ClnVendas
        Dim wind As String
        dgvItens.DataSource = x.ListaItens(txtPedido.Text).Tables(0)
        dgvItens.AlternatingRowsDefaultCellStyle.BackColor = Color.Gainsboro
        ' Columns are looked up by name, so each name must exist in the table that ListaItens
        ' returns; a missing column throws here.
        dgvItens.Columns("seq").Width = 50
        dgvItens.Columns("descricao").Width = 240
        dgvItens.Columns("unid").Width = 40
        dgvItens.Columns("qtd").Width = 70
        dgvItens.Columns("valor").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("valor").Width = 70
        dgvItens.Columns("desconto").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("desconto").Width = 60
        dgvItens.Columns("total").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("total").Width = 70
        dgvItens.Columns("entregue").Width = 70
        dgvItens.Columns("observacao").Width = 210
        dgvItens.Columns("codigo").Width = 70
        dgvItens.Columns("sit").Width = 30
        ' These alignments use column positions, not names, so they depend on the column order of
        ' the ListaItens result.
        dgvItens.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvItens.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        ' wdados is a form-level counter that txtPedido_KeyPress also uses for its own loop, so it
        ' is reset before each walk over the rows.
        wdados = 0
        Do While wdados <= dgvItens.RowCount - 1
            wind = CStr(dgvItens.Rows(wdados).Cells(8).Value)
            ' Rows whose status cell (column 8) holds exactly "E" get tomato-coloured text; any
            ' other value, including an empty cell, keeps the default colour.
            If CStr(dgvItens.Rows(wdados).Cells(8).Value) = "E" Then
                dgvItens.Rows(wdados).Cells(8).Style.ForeColor = Color.Tomato
            End If
            wdados = wdados + 1
        Loop
        'Totaliza o pedido
        Dim z As New ClnVendas
        Dim x1 As SqlDataReader
        Dim x2 As SqlDataReader
        Dim Wdesc As String
        ' x1 is reused for several queries, and each reader is closed before the variable is
        ' reassigned.
        x1 = z.TotalPedido(txtPedido.Text)
        If x1.Read Then
            Try
                lblTotalNota.Text = x1("WTotp")
            Catch ex As Exception
                lblTotalNota.Text = "0"
            End Try
        Else
            lblTotalNota.Text = "0"
        End If
        x1.Close()
        ' Only the delivery date, as a dd/MM/yyyy string, is passed to TotalPEntr, so lblPedEntre
        ' is not filtered by this order's number.
        x1 = z.TotalPEntr(Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy")))
        If x1.Read Then
            Try
                lblPedEntre.Text = x1("TTPed")
            Catch ex As Exception
                lblPedEntre.Text = 0
            End Try
        Else
            lblPedEntre.Text = 0
        End If
        x1.Close()

        Dim y As New ClnVendas
        x2 = y.PesquisaVenda(txtPedido.Text)
        If x2.Read Then
            ' If no order is found the discount is 0, which leaves the net total equal to the
            ' gross total.
            Wdesc = x2("descontoval")
        Else
            Wdesc = 0
        End If
        x2.Close()
        ' Label16 must be set from the gross total before the next line overwrites lblTotalNota.
        ' For example, a total of 1000 and a discount of 50 give Label16 1.000,00, Label10 50,00
        ' and lblTotalNota 950,00 under comma-decimal formatting.
        Label16.Text = Format(Convert.ToDouble(lblTotalNota.Text), "##,##0.00")
        Label10.Text = Format(Convert.ToDouble(Wdesc), "##,##0.00")
        ' Subtracting one string from another relies on late-bound conversion of both values to
        ' numbers.
        lblTotalNota.Text = lblTotalNota.Text - Wdesc
        lblTotalNota.Text = Format(Convert.ToDouble(lblTotalNota.Text), "##,##0.00")

        ' wqtdTotpp is the programmed quantity minus the ordered quantity; a read that fails
        ' leaves its term out. For example, programmed 10 and ordered 12 gives -2, which shows
        ' "Existem itens não Prog."; 10 and 10 shows "Pedido Ok."; any positive value shows the
        ' error text.
        Dim wqtdTotpp As Double
        wqtdTotpp = 0
        x1 = z.TotalIProg(txtPedido.Text)
        If x1.Read Then
            Try
                wqtdTotpp = CDbl(x1("WTotpp"))
            Catch ex As Exception
            End Try
        End If
        x1.Close()
        x1 = z.TotalIPedido(txtPedido.Text)
        If x1.Read Then
            Try
                wqtdTotpp = wqtdTotpp - CDbl(x1("WTotip"))
            Catch ex As Exception
            End Try
        End If
        x1.Close()
        If wqtdTotpp < 0 Then
            lblStatPed.Text = "Existem itens não Prog."
        ElseIf wqtdTotpp = 0 Then
            lblStatPed.Text = "Pedido Ok."
        Else
            lblStatPed.Text = "PEDIDO COM ERRO"
        End If
    End Sub

    ''' <summary>
    ''' Loads the payments for the order and works out the balance from the net total in
    ''' lblTotalNota. A fully paid order with items enables the delivery, programming and adjustment
    ''' buttons. CDbl throws if txtPedido does not hold a number.
    ''' </summary>
    Private Sub CarregaGrid3()
        If CDbl(txtPedido.Text) > 0 Then
            Dim y As New ClnVendas
            dgvPgto.DataSource = y.ListaCaixa(txtPedido.Text).Tables(0)
            dgvPgto.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
            dgvPgto.Columns("sequencia").Width = 40
            dgvPgto.Columns("forma").Width = 120
            dgvPgto.Columns("valor").DefaultCellStyle.Format = "C2"
            dgvPgto.Columns("valor").Width = 80
            dgvPgto.Columns("usuario").Width = 80
            dgvPgto.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            Dim x As New ClnVendas
            Dim x1 As SqlDataReader
            ' Itens pac Atualiza total da nota
            Dim VOutro As String
            lblPago.Text = 0
            txtValPago.Text = 0
            ' If WTotpag cannot be read, both the paid label and the balance box fall back to 0.
            x1 = x.TotalPago(txtPedido.Text)
            If x1.Read Then
                Try
                    txtValPago.Text = x1("WTotpag")
                    lblPago.Text = Format(CDbl(lblTotalNota.Text) - CDbl(txtValPago.Text), "##,##0.00")
                Catch ex As Exception
                    lblPago.Text = 0
                    txtValPago.Text = 0
                End Try
            End If
            x1.Close()
            ' After these two lines lblPago holds the amount paid and txtValPago the remaining
            ' balance. For example, a net total of 950,00 with 900 paid leaves txtValPago showing
            ' 50,00.
            lblPago.Text = txtValPago.Text
            txtValPago.Text = Format(CDbl(lblTotalNota.Text) - CDbl(lblPago.Text), "##,##0.00")
            ' Val reads only a dot as the decimal point and stops at the first other character, so
            ' the formatted text is converted first: "1.234,56" becomes "1234,56" and then
            ' "1234.56".
            VOutro = Replace(txtValPago.Text, ".", "")
            VOutro = Replace(VOutro, ",", ".")
            ' A balance of zero or less on an order with items means it is fully paid. Label4 then
            ' shows any overpayment as a positive amount (balance -100,00 shows 100). TransfPedido
            ' runs every time a fully paid order is loaded.
            If Val(VOutro) <= 0 And dgvItens.RowCount > 0 Then
                btnImpPEnt.Enabled = True
                btnProgItem.Enabled = True
                btnAjuste.Enabled = True
                Label4.Text = Val(VOutro) * (-1)
                Label4.Text = FormatCurrency(Label4.Text)
                txtValPago.Text = 0
                Dim w As New ClnVendas()
                w.TransfPedido(txtPedido.Text)
            Else
                ' Otherwise the buttons stay disabled, and this also happens when the order has no
                ' items even if nothing is owed.
                btnImpPEnt.Enabled = False
                btnProgItem.Enabled = False
                btnAjuste.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' wControleGrid selects what dgv lists: 1 lists products matching txtProduto, and any other
    ''' value lists clients matching txtNome. Any exception is swallowed, which leaves the grid as
    ''' it was.
    ''' </summary>
    Private Sub CarregaGrid4()
        Try
            If wControleGrid = 1 Then
                Dim x As New ClnProduto
                dgv.DataSource = x.PesquisaItem(txtProduto.Text).Tables(0)
                dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGreen
                dgv.Columns("codigo").Width = 40
                dgv.Columns("qtd").Width = 45
                dgv.Columns("Referencia").Width = 60
                dgv.Columns("descricao").Width = 250
                dgv.Columns("unidade").Width = 30
                dgv.Columns("venda").DefaultCellStyle.Format = "C2"
                dgv.Columns("venda").Width = 70
                ' Alignment uses column positions, so it follows the column order of the
                ' PesquisaItem result.
                dgv.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
                dgv.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                dgv.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            Else
                Dim x As New clnClientes
                dgv.DataSource = x.Lista(txtNome.Text).Tables(0)
                dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSalmon
                dgv.Columns("nome").Width = 190
                dgv.Columns("Telefone").Width = 80
                dgv.Columns("documento").Width = 100
                dgv.Columns("email").Width = 85
                dgv.Columns("cod_cli").Width = 40
                dgv.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' NumPedido must be set before DesbloqueiaPed, because that call takes no argument. The order
    ''' is unlocked before the form closes.
    ''' </summary>
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Login.wPedOrcAbe = 0
        Dim objcln As New ClnVendas
        With objcln
            .NumPedido = txtPedido.Text
        End With
        ' Desbloqueia pedido
        objcln.DesbloqueiaPed()

        Me.Close()
    End Sub


    ''' <summary>
    ''' Keys that are not digits are suppressed. Enter unlocks the header fields and then either
    ''' opens the typed order or, when the number is zero or empty, creates a new one.
    ''' </summary>
    Private Sub txtPedido_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPedido.KeyPress
        If Not Char.IsNumber(e.KeyChar) Then
            e.Handled = True
        End If
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            btnDesconto.Enabled = True
            btnPgto.Enabled = True
            txtPedido.Enabled = False
            txtNome.Enabled = True
            mskCPF.Enabled = True
            mskTelefone.Enabled = True
            txtEndereco.Enabled = True
            txtCidade.Enabled = True
            txtBairro.Enabled = True
            mskCEP.Enabled = True
            btnCancelar.Enabled = True
            btnFechar.Enabled = True
            txtObservacao.Enabled = True
            txtEvento.Enabled = True
            dtpDatEntrega.Enabled = True
            txtObs.Enabled = True
            cmbCondicao.Enabled = True
            If Not Val(txtPedido.Text) = 0 And Not txtPedido.Text = "" Then
                lblDescricao.Text = "Cadastro de Clientes"
                wControleGrid = 2
                Dim y As New ClnVendas
                Dim x As SqlDataReader
                x = y.PesquisaVenda(txtPedido.Text)
                If x.Read Then
                    ' PedidoAbre "B" means the order is locked, so the form shows a message and
                    ' closes. The lock is only taken here when Login.wBloqPe is "S".
                    If Not CStr(x("PedidoAbre")) = "B" Then
                        With y
                            .NumPedido = txtPedido.Text
                        End With
                        If Login.wBloqPe = "S" Then
                            y.BloqueiaPed()
                        End If
                        ' Users with an access level below 3 cannot see the payment and cancel
                        ' buttons.
                        If Val(Login.wAcesso) < 3 Then
                            btnPgto.Visible = False
                            btnCancelar.Visible = False
                        End If
                        txtNome.Text = x("nome")
                        ' Spaces are removed from the stored phone number before it is placed into
                        ' the masked box.
                        mskTelefone.Text = CStr(x("telefone")).Replace(" ", "")
                        txtEndereco.Text = x("endereco")
                        txtBairro.Text = x("bairro")
                        txtCidade.Text = x("cidade")
                        txtObs.Text = x("observacao")
                        mskCEP.Text = x("cep")
                        txtEvento.Text = x("evento")
                        txtContrato.Text = x("contrato")
                        mskCPF.Text = x("cpf_cnpj")
                        dtpDatEntrega.Text = x("dataentrega")
                        txtContrato.Text = x("contrato")
                        Try
                            ' If condicao is missing or not valid for the combo, the first
                            ' condition is selected instead.
                            cmbCondicao.Text = x("condicao")
                        Catch ex As Exception
                            cmbCondicao.SelectedIndex = 0
                        End Try
                        Try
                            lblDtRegPed.Text = x("RegistroPed")
                        Catch ex As Exception
                            lblDtRegPed.Text = "Não Registrado"
                        End Try
                        Try
                            ' If reading evento fails, the event box is emptied.
                            txtEvento.Text = x("evento")
                        Catch ex As Exception
                            txtEvento.Text = ""
                        End Try
                        ' Only disponivel "D" lets the user change the delivery date.
                        If CStr(x("disponivel")) = "D" Then
                            dtpDatEntrega.Enabled = True
                        Else
                            dtpDatEntrega.Enabled = False
                        End If
                        ' Estatus "P" marks a closed order: the item entry fields are hidden and
                        ' editing, deleting and discount buttons are disabled. Any other status is
                        ' treated as open.
                        If CStr(x("estatus")) = "P" Then
                            DtpData.Text = x("data")
                            lblEstatus.Text = "Pedido Fechado"
                            btnFechar.Enabled = False
                            txtProduto.Visible = False
                            txtFator1.Visible = False
                            txtFator2.Visible = False
                            txtQtd.Visible = False
                            txtCodigo.Visible = False
                            txtObservacao.Visible = False
                            btnExcluir.Enabled = False
                            btnAlterar.Enabled = False
                            btnDesconto.Enabled = False
                            btnImpPEnt.Enabled = True
                            txtNome.ReadOnly = True
                            mskCPF.ReadOnly = True
                        Else
                            lblEstatus.Text = "Pedido em Aberto"
                            btnFechar.Enabled = True
                            txtProduto.Visible = True
                            txtFator1.Visible = True
                            txtFator2.Visible = True
                            txtQtd.Visible = True
                            txtCodigo.Visible = True
                            txtObservacao.Visible = True
                            btnExcluir.Enabled = True
                        End If
                        Label18.Text = txtPedido.Text
                        Label18.Visible = True
                        txtNumAlt.Text = txtPedido.Text
                        If Val(Login.wAcesso) >= 5 Then
                            txtNumAlt.Visible = True
                        End If
                        ' CarregaGrid2 must run before CarregaGrid3, because CarregaGrid3 reads
                        ' lblTotalNota and the dgvItens row count.
                        CarregaGrid()
                        CarregaGrid2()
                        CarregaGrid3()
                        wdados = 0
                        ' Checks stock for each item: column 11 holds the product code, and the
                        ' balance is qtd plus locacao. For example, a minimum of 5 with qtd 3 and
                        ' locacao 1 gives 4, which warns of stock below the minimum. A balance of
                        ' exactly 0 shows no warning, and a negative balance shows the zero-stock
                        ' message.
                        Do While wdados <= dgvItens.RowCount - 1
                            Dim x6 As New ClnProduto
                            Dim x7 As SqlDataReader
                            Dim wsaldo As String
                            x7 = x6.PesqProd(dgvItens.Rows(wdados).Cells(11).Value)
                            If x7.Read Then
                                wmin = x7("qtdminima")
                                wsaldo = x7("qtd") + x7("locacao")
                                ' Commas are turned into dots so that Val reads the decimal part
                                ' instead of stopping at the comma.
                                wsaldo = Replace(wsaldo, ",", ".")
                                wmin = Replace(wmin, ",", ".")
                                If Val(txtQtd.Text) >= Val(wmin) Then
                                    wdesconto = 0
                                End If
                                If Val(wsaldo) <= Val(wmin) And Val(wsaldo) > 0 Then
                                    MessageBox.Show("Estoque abaixo do Mínimo..", dgvItens.Rows(wdados).Cells(1).Value)
                                End If
                                If Val(wsaldo) < 0 Then
                                    MessageBox.Show("Estoque Zerado..", dgvItens.Rows(wdados).Cells(1).Value)
                                End If
                            End If
                            x7.Close()
                            wdados = wdados + 1
                        Loop
                        ' txtValPago now holds the balance from CarregaGrid3; a value of zero or
                        ' less hides the cancel and credit buttons.
                        If txtValPago.Text <= 0 Then
                            btnCancelar.Visible = False
                            btnCred.Visible = False
                        End If
                        cmbForma.SelectedIndex = 0
                        Try
                            ' The attendant name comes from column 3 of the current payment row;
                            ' with no payments CurrentRow is Nothing, so the Catch leaves the
                            ' label empty.
                            lblAtende.Text = "Atendido por " & CStr(dgvPgto.CurrentRow.Cells(3).Value).ToUpper
                        Catch ex As Exception
                            lblAtende.Text = ""
                        End Try
                        lblCredito.Text = 0.0
                        ' The credit lookup is skipped for orders without a document.
                        If Not mskCPF.Text = "" Then
                            Dim v As clnClientes
                            Dim x5 As SqlDataReader
                            v = New clnClientes
                            ' The credit, name and client code come from the CPF lookup, while
                            ' email, contato and celular are still read from the order reader x,
                            ' which stays open until the end of this branch. A failure partway
                            ' through resets only the credit to 0, and fields assigned before the
                            ' failure keep their new values.
                            x5 = v.TotalCredito(mskCPF.Text)
                            If x5.Read Then
                                Try
                                    lblCredito.Text = x5("credito")
                                    txtNome.Text = x5("nome")
                                    ww_Codcli = x5("cod_cli")
                                    ww_EmaildoCiente = x("email")
                                    wContato = x("contato")
                                    wCelular = x("celular")
                                Catch ex As Exception
                                    lblCredito.Text = 0.0
                                End Try
                            End If
                            x5.Close()
                        End If
                        btnAtualiza.Visible = True
                        txtNome.BackColor = Color.Pink
                        txtNome.Focus()
                    Else
                        MessageBox.Show("Pedido já esta Aberto", "Pedido Bloqueado")
                        Me.Close()
                    End If
                Else
                    txtNome.BackColor = Color.Pink
                    txtPedido.Enabled = True
                    txtPedido.Focus()
                End If
                ' The order reader is closed for both the found and the not-found paths.
                x.Close()
            Else
                ' Creates a new open order (estatus "O") with client and user code "1", empty
                ' delivery address fields and no discount. The form then takes the new number from
                ' UltimoRegistro and uses it for both the order and the contract.
                lblDescricao.Text = "Cadastro de Clientes"
                txtNome.Text = ""
                mskCPF.Text = ""
                wControleGrid = 2
                btnAlterar.Enabled = True
                Dim wdisp As String
                wdisp = "D"
                Dim x1 As New ClnVendas
                With x1
                    .Data = DtpData.Text
                    .Estatus = "O"
                    .Controle = " "
                    .valor = 0.0
                    .Cod_Usu = "1"
                    .cod_cli = "1"
                    .Nome = txtNome.Text
                    .Endereco = txtEndereco.Text
                    .Bairro = txtBairro.Text
                    .Cidade = txtCidade.Text
                    .CEP = mskCEP.Text
                    .Telefone = mskTelefone.Text
                    .Cpf_cnpj = mskCPF.Text
                    .EnderecoEnt = ""
                    .BairroEnt = ""
                    .CEPEnt = ""
                    .DataEnt = Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy"))
                    .Cond_Ped = "E"
                    .TipoPedido = "N"
                    .Evento = txtEvento.Text
                    .Contrato = txtContrato.Text
                    .DescontoP = 0
                    .DescontoV = 0
                    .Observacao = txtObs.Text
                    .Objetivo = ""
                    .Disponivel = wdisp
                    .Impresso = ""
                    .RegistroPed = Date.Now
                    .CondPgto = cmbCondicao.Text
                End With
                x1.Gravar()
                txtPedido.Enabled = False
                Dim rDR As SqlDataReader
                rDR = x1.UltimoRegistro("")
                If rDR.Read Then
                    txtPedido.Text = rDR("numpedido")
                    txtContrato.Text = rDR("numpedido")
                End If
                rDR.Close()
                Label18.Text = txtPedido.Text
                Label18.Visible = True
                txtNumAlt.Text = txtPedido.Text
                If Val(Login.wAcesso) >= 5 Then
                    txtNumAlt.Visible = True
                End If
                txtPedido.Visible = False
                btnAtualiza.Visible = True
                txtNome.BackColor = Color.Pink
                txtNome.Focus()
            End If
            ' Runs after either path: a positive balance enables btnAlterar, using the same
            ' dot-and-comma conversion for Val as CarregaGrid3.
            Dim VOutro As String
            VOutro = txtValPago.Text
            VOutro = Replace(VOutro, ".", "")
            VOutro = Replace(VOutro, ",", ".")
            If Val(VOutro) > 0 Then
                btnAlterar.Enabled = True
            End If
            If e.KeyChar = "."c Then
                e.KeyChar = ","c
            End If
            If (e.KeyChar = ","c And InStr(txtPedido.Text, ",") <> 0) Then
                e.KeyChar = ""
                Return
            ElseIf ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And _
               (e.KeyChar <> ControlChars.Back) And _
               (e.KeyChar <> ","c)) Then
                e.KeyChar = ""
            End If
        End If
    End Sub

End Class
