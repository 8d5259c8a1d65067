' Runs the closing and payment steps of an order on the Pedido form. Closing saves the order and
' the customer, and each payment typed into txtValPago is written to the cash register and, for a
' known customer, to receivables. Entering a zero amount issues the stock, every Enter in the
' payment box schedules deliveries, and btnPgto undoes the payments. Control runs from
' btnFechar_Click to cmbForma's Enter, which unlocks txtValPago, and then to txtValPago's Enter.
' The handlers share form fields: wdados as a loop counter, wTroco as the reference for change,
' and ww_Codcli as the customer code. Amounts typed in Brazilian format become dot-decimal strings
' by dropping '.' and then turning ',' into '.', so '1.234,56' becomes '1234.56'.
Imports System.ComponentModel
Imports System.Data.SqlClient
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, a zero or negative amount locks payment entry and issues the stock. In either case
    ''' every item row not marked 'E' then gets a delivery for its open balance. Finally the
    ''' delivery grid is reloaded and the box is locked.
    ''' </summary>
    Private Sub txtValPago_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValPago.KeyPress
        Dim va, vb, vc, vd, wjurosC As String
        Dim vQtd, vqtdent As String
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            ' Focus leaves txtValPago while the box is still enabled, so txtValPago_Validating,
            ' which exits for a disabled box, records the payment before the code below disables
            ' it.
            cmbForma.Focus()
            vd = Replace(txtValPago.Text, ".", "")
            vd = Replace(vd, ",", ".")
            vc = 0
            ' Val stops at the first character it cannot read, so blank or non-numeric text counts
            ' as 0 and also takes this path. Zero or a negative amount ends payment entry. The
            ' change stays as CarregaGrid3 showed it, the payment controls are locked, and
            ' stock is issued for each item row's quantity.
            If Val(vd) <= 0 Then
                txtValPago.Text = 0
                cmbForma.Enabled = False
                txtValPago.Enabled = False
                btnFechar.Enabled = False
                ' wdados is a form field that serves as the row counter in every loop here, so
                ' each loop resets it first.
                wdados = 0
                While wdados <= dgvItens.RowCount - 1
                    ' Cell 3 holds the item quantity and cell 10 the product code, the same pair
                    ' btnPgto_Click uses to put stock back with DevolEst. The quantity to issue
                    ' travels in the Locacao property.
                    vQtd = dgvItens.Rows(wdados).Cells(3).Value
                    vQtd = Replace(vQtd, ".", "")
                    vQtd = Replace(vQtd, ",", ".")
                    Dim cp As New ClnProduto
                    With cp
                        .Codigo = dgvItens.Rows(wdados).Cells(10).Value
                        .Locacao = vQtd
                    End With
                    cp.BaixaEst()
                    cp.AcertaLocProduto(dgvItens.Rows(wdados).Cells(10).Value)
                    wdados = wdados + 1
                End While
                btnImpPEnt.Focus()
            End If
            wdados = 0
            While wdados <= dgvItens.RowCount - 1
                ' Cell 0 is the item sequence, used both to look up the item and to tie the
                ' delivery to it.
                If dgvItens.Rows(wdados).Cells(8).Value <> "E" Then
                    va = dgvItens.Rows(wdados).Cells(0).Value
                    vb = dgvItens.Rows(wdados).Cells(3).Value - dgvItens.Rows(wdados).Cells(7).Value
                    vqtd = vb
                    vqtd = Replace(vqtd, ".", "")
                    vqtd = Replace(vqtd, ",", ".")
                    Dim wcodprod As String
                    wcodprod = ""
                    Dim c As New ClnVendas
                    With c
                        .NumPedido = txtPedido.Text
                        .Sequencia = dgvItens.Rows(wdados).Cells(0).Value
                    End With
                    ' An error on one item is shown and the loop moves on to the next item.
                    Try
                        Dim wQtdPro As String
                        Dim wsaldo As String
                        wQtdPro = 0
                        wsaldo = 0
                        Dim dr As SqlClient.SqlDataReader
                        ' The open quantity comes from the database row, not from the grid: qtd
                        ' minus qtdent, so 10 ordered and 4 delivered leaves 6. With no row,
                        ' wQtdPro stays 0 and wcodprod stays empty, so nothing is scheduled.
                        dr = c.PesquisaItemPed(va)
                        If dr.Read Then
                            wcodprod = dr.Item("cod_pro")
                            wQtdPro = dr.Item("qtd")
                            wQtdPro = dr.Item("qtdent")
                            wQtdPro = CStr(dr.Item("qtd")) - CStr(dr.Item("qtdent"))
                        End If
                        dr.Close()
                        ' If the balance query throws (shown) or returns no row, wsaldo stays 0
                        ' and the item gets no delivery.
                        Try
                            ' The balance is read by product code. A null qtd leaves the whole
                            ' remainder to schedule, and otherwise qtd is subtracted, so a
                            ' remainder of 6 and qtd 2 give wsaldo 4. vd is reused here, after its
                            ' payment amount is no longer needed.
                            dr = c.PesqSaldoItem(wcodprod)
                            If dr.Read Then
                                If dr.Item("qtd") Is DBNull.Value Then
                                    wsaldo = wQtdPro
                                Else
                                    vd = dr.Item("qtd")
                                    wsaldo = wQtdPro - vd
                                End If
                            End If
                            dr.Close()
                        Catch ex As Exception
                            MessageBox.Show("Erro ao programar a entrega: " & ex.Message, "Erro")
                        End Try
                        ' A delivery is written only when both the remainder and the balance are
                        ' positive. It gets a blank status, order 0, 'Programado' as driver and
                        ' the date from dtpDatEntrega.
                        If wsaldo > 0 And wQtdPro > 0 Then
                            wsaldo = Replace(wsaldo, ".", "")
                            wsaldo = Replace(wsaldo, ",", ".")
                            Dim ce As New ClnEntregas
                            With ce
                                .Estatus = " "
                                .Data = Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy"))
                                .NumPedido = Trim(txtPedido.Text)
                                .Qtd = wsaldo
                                .cod_pro = wcodprod
                                .Motorista = "Programado"
                                .Obs = ""
                                .ObsStatus = ""
                                .SeqPed = va
                                .Ordem = 0
                            End With
                            ce.Gravar()
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Erro ao programar a entrega: " & ex.Message, "Erro")
                    End Try
                End If
                wdados = wdados + 1
            End While
            ' txtValPago stays disabled from here until cmbForma's Enter unlocks it again.
            CarregaGrid2()
            txtValPago.Enabled = False
        End If
        ' These rules run for every key, including Enter. A '.' key becomes the decimal comma, and
        ' a comma key is replaced when the text already holds a comma.
        If e.KeyChar = "."c Then e.KeyChar = ","c
        If e.KeyChar = ","c And InStr(txtValPago.Text, ",") <> 0 Then
            e.KeyChar = ""
        Else

        End If
    End Sub

    ''' <summary>
    ''' On Enter, the box's current text is saved in wTroco, the value txtValPago_Validating
    ''' measures the paid amount against. The box is then unlocked and focus tabs to it.
    ''' </summary>
    Private Sub cmbForma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbForma.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            wTroco = txtValPago.Text
            txtValPago.Enabled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Records a payment when the enabled box loses focus. It works out the change and writes a
    ''' cash entry, and when a customer document is present it also writes a receivables entry.
    ''' Last, the three grids are reloaded.
    ''' </summary>
    Private Sub txtValPago_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtValPago.Validating
        ' A disabled box holds the open balance, not a payment (Mono validates it on closing).
        If Not txtValPago.Enabled Then Exit Sub
        Dim valor As String
        valor = txtValPago.Text
        valor = Replace(valor, ".", "")
        valor = Replace(valor, ",", ".")
        Try
            ' When the paid amount exceeds wTroco, the change is the difference: with wTroco 100
            ' and 150 typed, wTroco becomes 50. If wTroco was 0, the difference equals the paid
            ' amount and is reset to 0. A payment at or below wTroco gives no change.
            If CDbl(txtValPago.Text) > CDbl(wTroco) Then
                wTroco = txtValPago.Text - wTroco
                If CDbl(txtValPago.Text) = CDbl(wTroco) Then wTroco = 0
                wTroco = Replace(wTroco, ".", "")
                wTroco = Replace(wTroco, ",", ".")
            Else
                wTroco = 0
            End If
        Catch ex As Exception
            valor = 0
            txtValPago.Text = 0
        End Try
        If Val(valor) <> 0 Then
            Dim c As New ClnVendas
            With c
                ' The combo text must start with the two-character payment-form code, which is
                ' used both for the cash entry and for the PesqForma lookup.
                .formapgto = cmbForma.Text.Substring(0, 2)
                .Data = DtpData.Text
                .ValorCred = valor
                .valorSaida = 0
                .Controle = "P"
                .NumPedido = txtPedido.Text
                .Usuario = Login.UsernameTextBox.Text
                .Descricao = "Movimentacao de Vendas"
                .TpLan = "R"
                .Lanc = "P"
                .Codigo = 0
                .Troco = wTroco
                .Hora = FormatDateTime(Date.Now, DateFormat.ShortTime)
            End With
            c.GravarCaixa()
            Dim wgercred As String
            Dim wjurosV As String
            wgercred = ""
            wjurosV = 0
            Dim C1 As New ClnFormaPgt
            Dim drf As SqlClient.SqlDataReader
            ' The gercred flag of the payment form decides how the receivable is booked. If the
            ' column can't be read, it stays empty and the payment is booked as paid.
            drf = C1.PesqForma(cmbForma.Text.Substring(0, 2))
            If drf.Read Then
                Try
                    wgercred = drf.Item("gercred")
                Catch ex As Exception
                End Try
            End If
            drf.Close()
            ' ww_Codcli keeps its earlier value, such as the one set in mskCPF_KeyPress, when
            ' TotalCredito returns no row.
            If Trim(mskCPF.Text) <> "" Then
                Dim cc As New clnClientes
                Dim drc As SqlClient.SqlDataReader
                drc = cc.TotalCredito(mskCPF.Text)
                If drc.Read Then
                    Try
                        ww_Codcli = drc.Item("cod_cli")
                    Catch ex As Exception

                    End Try
                End If
                drc.Close()
                Dim cf As New clnFuncionarios
                Dim drFu As SqlClient.SqlDataReader
                drFu = cf.ListaCompra(mskCPF.Text)
                If drFu.Read Then
                    Try
                        ww_CodFun = drFu.Item("cod_fun")
                    Catch ex As Exception

                    End Try
                End If
                drFu.Close()
                Dim wparcelas As String
                wparcelas = 0
                ' With gercred 'S' the receivable stays open ('A', nothing paid) and falls due
                ' after the number of days the user types. Any other value books it as paid ('P')
                ' for the full amount.
                If wgercred = "S" Then
                    wgercred = "A"
                    wjurosV = 0
                    Dim msg As String
                    Dim titulo As String
                    Dim default_value As String
                    msg = "Informe a Qtd. de Dias p/Pagamento.. "
                    titulo = "Inclusão em Contas a Receber"
                    default_value = 0
                    Dim x As Object
                    ' A blank or non-numeric answer, including Cancel, which returns an empty
                    ' string, gives 0 days, so the entry falls due on DtpData.
                    x = InputBox(msg, titulo, default_value, 30, 500)
                    If x <> "" Then

                    Else
                        x = 0
                    End If
                    If IsNumeric(x) Then

                    Else
                        x = 0
                    End If
                    wparcelas = x
                Else
                    wgercred = "P"
                    wjurosV = valor
                End If
                ' The payment goes to Contas a Receber, due wparcelas days after the payment date.
                Dim cr As New ClnContas
                With cr
                    .Data = Format(DtpData.Value.AddDays(wparcelas), "dd/MM/yyyy")
                    .Valor = valor
                    .Descricao = cmbForma.Text
                    .Codigo = ww_Codcli
                    .Controle = wgercred
                    .Obs = ""
                    .ValorPg = wjurosV
                    .DataPg = DtpData.Text
                    .Documento = txtPedido.Text
                    .TipoDoc = ""
                    .Empresa = 0
                    .Referencia = ""
                End With
                cr.GravarCr()
            End If
        End If
        ' The grids reload whether or not anything was recorded. lblAtende shows cell 3 of the
        ' current payment row in upper case and is blank when no row is current.
        CarregaGrid()
        CarregaGrid2()
        CarregaGrid3()
        Try
            lblAtende.Text = "Atendido por " & CStr(dgvPgto.CurrentRow.Cells(3).Value).ToUpper
        Catch ex As Exception
            lblAtende.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Closing needs at least one item row and a contract number. It refreshes the grids and locks
    ''' the address fields. After the user confirms, it locks item entry, saves the order as closed
    ''' with its total and saves the customer.
    ''' </summary>
    Private Sub btnFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Dim resposta As Integer
        If dgvItens.RowCount > 0 Then
            If txtContrato.Text.Length < 1 Then
                MessageBox.Show("O Evento indicado não possui numero de Contrato e não pode ser Fechado", "* Atenção *")
                Exit Sub
            End If
            CarregaGrid()
            CarregaGrid2()
            CarregaGrid3()
            txtEndereco.Enabled = False
            txtCidade.Enabled = False
            txtBairro.Enabled = False
            txtObs.Enabled = False
            mskCEP.Enabled = False
            resposta = MessageBox.Show("Deseja Fechar o Pedido? " & txtPedido.Text, txtNome.Text, MessageBoxButtons.YesNo)
            If resposta = vbYes Then
                txtProduto.Enabled = False
                txtQtd.Enabled = False
                txtValPro.Enabled = False
                txtObservacao.Enabled = False
                Dim cv As New ClnVendas
                lblEstatus.Text = "Pedido Fechado"
                cmbForma.Enabled = True
                btnExcluir.Enabled = False
                btnAlterar.Enabled = False
                cmbForma.SelectedIndex = 0
                Dim valor As String
                ' The total is taken from lblTotalNota in Brazilian format and normalized before
                ' it is stored as the order value.
                valor = lblTotalNota.Text
                valor = Replace(valor, ".", "")
                valor = Replace(valor, ",", ".")
                Dim wdisp As String
                wdisp = "D"
                Dim c As New ClnVendas
                With c
                    .valor = valor
                    .Nome = txtNome.Text
                    .Endereco = txtEndereco.Text
                    .Bairro = txtBairro.Text
                    .Cidade = txtCidade.Text
                    .Telefone = mskTelefone.Text
                    .NumPedido = txtPedido.Text
                    .Cpf_cnpj = mskCPF.Text
                    .EnderecoEnt = ""
                    .BairroEnt = ""
                    .CEP = mskCEP.Text
                    .CEPEnt = ""
                    .DataEnt = Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy"))
                    .Data = DtpData.Text
                    ' Cond_Ped 'E', TipoPedido 'N' and Disponivel 'D' are the values this method
                    ' writes when closing.
                    .Cond_Ped = "E"
                    .TipoPedido = "N"
                    .Observacao = txtObs.Text
                    .Disponivel = wdisp
                    .Contrato = txtContrato.Text
                    .Evento = txtEvento.Text
                End With
                c.Alterar()
                Dim cl As New clnClientes
                With cl
                    .nome = txtNome.Text
                    .endereco = txtEndereco.Text
                    .bairro = txtBairro.Text
                    .cidade = txtCidade.Text
                    .telefone = mskTelefone.Text
                    .cpf_cnpj = mskCPF.Text
                    .cep = mskCEP.Text
                    .data = DtpData.Text
                    .observacao = txtObs.Text
                    .RamoAtividade = "Outros"
                    .Evento = txtEvento.Text
                End With
                Dim dr1 As SqlClient.SqlDataReader
                ' The lookup runs even for a blank document, but a save happens only when one is
                ' present: a found customer is updated and an unknown one is inserted.
                dr1 = cl.PesqCliente(Trim(mskCPF.Text))
                If Trim(mskCPF.Text) <> "" Then
                    If dr1.Read Then
                        cl.AltCliPed()
                    Else
                        cl.GraCliPed()
                    End If
                End If
                dr1.Close()

                ' Focus on cmbForma starts the payment sequence, because its Enter unlocks
                ' txtValPago.
                cmbForma.Focus()
            Else
                txtProduto.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancels the order's payments after confirmation, and only when the payment grid has rows.
    ''' </summary>
    Private Sub btnPgto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPgto.Click
        Dim resposta As Integer
        If dgvPgto.RowCount > 0 Then
            resposta = MessageBox.Show("Deseja Cancelar os Pagamentos ? " & txtPedido.Text, txtNome.Text, MessageBoxButtons.YesNo)
            If resposta = vbYes Then
                Dim c As New ClnVendas
                Dim dr As SqlClient.SqlDataReader
                dr = c.PesquisaVenda(txtPedido.Text)
                If dr.Read Then
                    ' Stock and deliveries are reversed only when the stored status is 'P'. Each
                    ' item's quantity goes back with DevolEst, mirroring BaixaEst in
                    ' txtValPago_KeyPress. Each delivery row is deleted and its quantity returned
                    ' to the order item.
                    If dr.Item("estatus") = "P" Then

                        wdados = 0
                        Dim vqtd As String
                        vqtd = 0
                        While wdados <= dgvItens.RowCount - 1
                            vqtd = dgvItens.Rows(wdados).Cells(3).Value
                            vqtd = Replace(vqtd, ".", "")
                            vqtd = Replace(vqtd, ",", ".")
                            Dim cp As New ClnProduto
                            With cp
                                .Codigo = dgvItens.Rows(wdados).Cells(10).Value
                                .Locacao = vqtd
                            End With
                            cp.DevolEst()
                            cp.AcertaLocProduto(dgvItens.Rows(wdados).Cells(10).Value)
                            wdados = wdados + 1
                        End While

                        wdados = 0
                        Dim ce As New ClnEntregas
                        Dim cv As New ClnVendas

                        While wdados <= dgvEntrega.RowCount - 1
                            ' In the delivery grid, cell 7 is the item sequence used both for the
                            ' delete and for the item, cell 8 the product, cell 1 the order and
                            ' cell 3 the quantity handed back by DevQtdPed.
                            ce.Excluir(dgvEntrega.Rows(wdados).Cells(7).Value)
                            With cv
                                .CodPro = (dgvEntrega.Rows(wdados).Cells(8).Value)
                                .Sequencia = dgvEntrega.Rows(wdados).Cells(7).Value
                                .NumPedido = CStr(dgvEntrega.Rows(wdados).Cells(1).Value)
                                .qtd_entr = dgvEntrega.Rows(wdados).Cells(3).Value
                            End With
                            cv.DevQtdPed()
                            wdados = wdados + 1
                        End While
                        CarregaGrid2()

                    End If
                End If
                ' Once confirmed, the steps below run whatever the status was. Item entry reopens,
                ' discounts are zeroed, payments are cancelled and PedOrcamento is applied. Label4
                ' is reset and the action is logged under the logged-in user.
                dr.Close()
                txtProduto.Enabled = True
                txtQtd.Enabled = True
                txtValPro.Enabled = True
                txtObservacao.Enabled = True
                Dim c1 As New ClnVendas
                With c1
                    .NumPedido = Trim(txtPedido.Text)
                    .DescontoP = 0
                    .DescontoV = 0
                End With
                c1.DescPedido()
                c1.CancePgPedido(txtPedido.Text)
                c1.PedOrcamento(txtPedido.Text)
                Dim cx As New ClnContas
                MessageBox.Show("Pagamentos Cancelados com Sucesso", txtPedido.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Label4.Text = 0
                CarregaGrid3()

                Dim cl As New ClnLogin
                With cl
                    .Usuario = Login.UsernameTextBox.Text
                    .Ocorrencia = "Pedido " & txtPedido.Text & " foi Cancelado os Pagamentos"
                End With
                cl.GravOcorrencia()
                btnAlterar.Enabled = True
                btnFechar.Enabled = True
                btnExcluir.Enabled = True
                txtPedido.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every key highlights the document box, and Enter on an empty box keeps focus there.
    ''' Otherwise item entry unlocks, the credit label resets to 0 and the product grid reloads.
    ''' </summary>
    Private Sub mskCPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskCPF.KeyPress
        mskCPF.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            If mskCPF.Text.Length < 1 Then
                mskCPF.Focus()
                Exit Sub
            End If
            txtQtd.Enabled = True
            txtProduto.Enabled = True
            txtValPro.Enabled = True
            lblCredito.Text = 0.0
            ' The customer lookup is skipped when the box holds only the bare mask pattern.
            If mskCPF.Text <> "   .   .   -" Then
                Dim cc As New clnClientes
                Dim dr As SqlClient.SqlDataReader
                dr = cc.PesqCliente(mskCPF.Text)
                If dr.Read Then

                    ' A failed read, such as a null column, keeps the fields already filled and
                    ' resets the credit to 0. ww_Codcli is set only when every field before it
                    ' reads without error.
                    Try
                        lblCredito.Text = dr.Item("credito")
                        txtNome.Text = dr.Item("nome")
                        txtEndereco.Text = dr.Item("endereco")
                        txtBairro.Text = dr.Item("bairro")
                        mskCEP.Text = dr.Item("cep")
                        mskTelefone.Text = dr.Item("telefone")
                        txtCidade.Text = dr.Item("cidade")
                        ww_Codcli = dr.Item("cod_cli")
                    Catch ex As Exception
                        lblCredito.Text = 0.0
                    End Try
                End If
                dr.Close()
            End If
            lblDescricao.Text = "Descrição do Produto"
            ' wControleGrid is set to 1 before CarregaGrid4, as txtProduto_KeyPress also does.
            wControleGrid = 1
            CarregaGrid4()
            txtEndereco.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtProduto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProduto.KeyDown
        If e.KeyValue = Keys.Down Then
            dgv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every key clears txtObservacao, zeroes txtFator2 and sets wControleGrid to 1. An apostrophe
    ''' is typed as a space, and Enter highlights the factor and quantity boxes and tabs on.
    ''' </summary>
    Private Sub txtProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProduto.KeyPress
        txtNome.BackColor = Color.Pink
        txtObservacao.Clear()
        wControleGrid = 1
        txtFator2.Text = 0
        If e.KeyChar = "'" Then e.KeyChar = " "
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            txtFator1.BackColor = Color.Pink
            txtQtd.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If

    End Sub

End Class
