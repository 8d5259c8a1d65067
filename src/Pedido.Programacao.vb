' Event handlers of the order form that apply a percentage discount, register a pickup of an item,
' schedule deliveries for the whole order or for one item, move an item in and out of waiting, and
' save the order together with its customer. Each action reads the selected grid row or the form
' fields, asks ClnVendas for the item's ordered and delivered quantities and for the quantity
' already committed for the product, then writes through ClnVendas, ClnEntregas or clnClientes.
' After writing, it reloads the grids with the CarregaGrid routines so the balances on screen
' match the database. Numbers in comma-decimal form are turned into dot-decimal text, by removing
' dots and then turning commas into dots, before they reach the data classes. Within each balance
' lookup, a reader is closed before the next query opens.
Imports System.Data.SqlClient
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a discount percentage, turns it into a money value against the amount in Label16,
    ''' and saves both on the order. It then reloads the grids and logs the request.
    ''' </summary>
    Private Sub btnDesconto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesconto.Click
        Dim txt, NPed, cpf As String
        Dim limite As Integer

        Dim ce As String
        ' The ceiling is 10 percent, raised to 20 when the user's access level is 5 or more. For
        ' example, an access level of "7" gives Val 7, so the limit is 20.
        limite = 10
        If Val(Login.wAcesso) >= 5 Then
            limite = 20
        End If
        txt = "Informe o Desconto a Ser Aplicado no Pedido "
        ' The order total is shown as the input box caption, and "0" is the default answer.
        cpf = lblTotalNota.Text
        ce = 0
        Dim NewFilho As Object

        NewFilho = InputBox(txt, cpf, ce, 30, 500)

        ' An empty result, from Cancel or a blank entry, skips everything, including the reload
        ' and the log.
        If NewFilho <> "" Then
            Try
                NPed = NewFilho
                ' Val reads only a dot as the decimal sign. So "1.234,5" is turned into "1234.5"
                ' here before it is parsed.
                NPed = Replace(NPed, ".", "")
                NPed = Replace(NPed, ",", ".")
                ' The base amount comes from Label16, not from the total shown in the caption. It
                ' is normalised the same way.
                cpf = Label16.Text

                cpf = Replace(cpf, ".", "")
                cpf = Replace(cpf, ",", ".")
                Dim xvlr As String
                ' Worked example: a base of "1000.00" and a percentage of "10" give 1000 * 0.10 =
                ' 100. The Double is stored as text in the current culture, so a comma may appear,
                ' and the next two replaces turn it back into dot form.
                xvlr = Val(cpf) * (Val(NPed) / 100)
                Dim Dsc As New ClnVendas

                xvlr = Replace(xvlr, ".", "")
                xvlr = Replace(xvlr, ",", ".")

                ' A percentage above the limit is not saved. The grids are still reloaded and the
                ' log still records the requested percentage.
                If Val(NPed) <= limite Then
                    With Dsc
                        .NumPedido = Trim(txtPedido.Text)
                        .DescontoP = NPed
                        .DescontoV = xvlr
                    End With

                    ' Only the order number, percentage and value set just above are passed to
                    ' DescPedido.
                    Dsc.DescPedido()
                End If
                '--- Atualização dos pedido
                CarregaGrid()
                CarregaGrid2()
                CarregaGrid3()
                'Grava log do usuario
                Dim xlog As New ClnLogin
                ' The log text carries the order number and the percentage as the user typed it,
                ' after normalisation.
                With xlog
                    .Usuario = Login.UsernameTextBox.Text
                    .Ocorrencia = "Desconto no Pedido.: " & txtPedido.Text & " de: " & NPed

                End With
                xlog.GravOcorrencia()
            Catch ex As Exception
                ' This catches any failure in parsing, saving, reloading or logging, and none of
                ' them is retried.
                MessageBox.Show("Erro ao aplicar o desconto: " & ex.Message, "Erro")
            End Try
        End If


    End Sub
    ''' <summary>
    ''' A blank order number becomes "0", so the other handlers' `txtPedido.Text &gt; 0` tests
    ''' compare a number and not an empty string.
    ''' </summary>
    Private Sub txtPedido_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPedido.Validating
        If txtPedido.Text = "" Then
            txtPedido.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Registers a pickup of part of the selected item, marking it "Retirado" with today's date, if
    ''' the quantity fits the item's open balance.
    ''' </summary>
    Private Sub btnRetira_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetira.Click
        Dim txt, xSeq, Produto, obs, NPedido As String
        ' A pickup needs an order number above zero and at least one item row.
        If txtPedido.Text > 0 And dgvItens.RowCount > 0 Then
            txt = "Informe a quantida a ser Retirada: "
            ' Column 0 holds the item sequence, column 1 the product description (used as the
            ' caption), and column 8 the item status.
            obs = dgvItens.CurrentRow.Cells(0).Value
            Produto = dgvItens.CurrentRow.Cells(1).Value
            xSeq = dgvItens.CurrentRow.Cells(8).Value
            NPedido = 0

            Dim NewFilho As Object
            NewFilho = InputBox(txt, Produto, NPedido, 200, 200)


            Dim xcod_pro, xSaldo, Codigo, scod_pro, xSaldoItem, xSaldoReal As String
            Dim qtd As String
            Dim qtde As Double
            Dim c As SqlDataReader
            If NewFilho <> "" Then
                scod_pro = ""
                xSaldoItem = 0
                Dim n As New ClnVendas

                With n
                    .NumPedido = txtPedido.Text
                    .Sequencia = obs
                End With
                Try
                    ' The typed quantity is read here in the current culture (text that is no
                    ' number ends in the Catch). The swap to a dot happens only after
                    ' validation, for storage.
                    qtd = CDbl(NewFilho)
                    xSaldoReal = ""

                    ' The item's open balance is ordered minus delivered. For example, qtd 50 and
                    ' qtdent 20 give 30.
                    c = n.PesquisaItemPed(obs)
                    If c.Read() Then
                        scod_pro = c("cod_pro")
                        xSaldoItem = CStr(c("qtd")) - CStr(c("qtdent"))
                    End If
                    c.Close()

                    ' The quantity already committed for the product is subtracted from the open
                    ' balance. For example, 30 - 12 = 18. With no row, the full open balance
                    ' counts.
                    c = n.PesqSaldoItem(scod_pro)
                    If c.Read() Then
                        xSaldoReal = xSaldoItem - CDbl(c("qtd"))
                    Else
                        xSaldoReal = xSaldoItem
                    End If
                    c.Close()

                    ' The pickup goes ahead only when the status is blank and the quantity is
                    ' above zero and within both balances. With balances 30 and 18, entering 15
                    ' passes and 20 is refused.
                    If xSeq = " " And xSaldoItem >= CDbl(NewFilho) And CDbl(NewFilho) <= xSaldoReal And CDbl(NewFilho) > 0 Then
                        ' The quantity is normalised to dot-decimal text only after it has been
                        ' compared as a number.
                        NewFilho = Replace(NewFilho, ".", "")
                        NewFilho = Replace(NewFilho, ",", ".")
                        Dim nEnt As New ClnEntregas
                        With nEnt
                            ' Status "/" and driver "Retirado" set this entry apart from the
                            ' scheduled deliveries written by the other handlers, which use " "
                            ' and "Programado".
                            .Estatus = "/"
                            .Data = Trim(Format(DateTime.Now, "dd/MM/yyyy"))
                            .NumPedido = Trim(txtPedido.Text)
                            .Qtd = NewFilho
                            .cod_pro = scod_pro
                            .Motorista = "Retirado"
                            .Obs = ""
                            .ObsStatus = ""
                            .SeqPed = obs
                            .Ordem = 0
                            .Sequencia = obs
                        End With
                        ' The same ClnEntregas object first writes the entry with Gravar and then
                        ' runs BxPedido.
                        nEnt.Gravar()
                        nEnt.BxPedido()
                    Else
                        ' A positive quantity that fails the test shows the message. This includes
                        ' an item whose status is not blank. Zero or a negative value passes
                        ' silently.
                        If CDbl(NewFilho) > 0 Then
                            MessageBox.Show("A Quantidade Requerida é Superior a Disponivel..")
                        End If

                    End If
                Catch ex As Exception
                    MessageBox.Show("Erro na retirada: " & ex.Message)
                End Try
                '--- Atualização dos pedido
                CarregaGrid()
                CarregaGrid2()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter is swallowed and replaced by a Tab keystroke, which moves focus to the next control in
    ''' tab order.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ControlChars.Cr Then

            e.Handled = True
            SendKeys.Send("{TAB}")


        End If
    End Sub

    ''' <summary>
    ''' Any key paints the field pink. Enter moves focus to the product field and sets the shared
    ''' wControleGrid to 1. txtNome_TextChanged later sets wControleGrid to 2.
    ''' </summary>
    Private Sub txtObs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObs.KeyPress
        txtObs.BackColor = Color.Pink
        If e.KeyChar = ControlChars.Cr Then

            e.Handled = True
            txtProduto.BackColor = Color.Pink
            txtProduto.Focus()
            lblDescricao.Text = "Descrição do Produto"
            wControleGrid = 1

        End If


    End Sub

    ''' <summary>
    ''' Saves the order header from the form fields, then inserts or updates the customer keyed by
    ''' CPF/CNPJ.
    ''' </summary>
    Private Sub btnAtualiza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAtualiza.Click
        Dim txt, NPed, disp As String

        '--- Atualização dos pedido
        If txtPedido.Text > 0 And mskCPF.Text.Length > 0 Then
            CarregaGrid()
            CarregaGrid2()
            CarregaGrid3()

            ' The total label is normalised to dot-decimal text before it becomes the order value.
            NPed = lblTotalNota.Text
            NPed = Replace(NPed, ".", "")

            NPed = Replace(NPed, ",", ".")
            ' "D" goes into Disponivel, with fixed codes "E" for Cond_Ped and "N" for TipoPedido.
            ' Delivery address fields are cleared.
            txt = "D"
            Dim pd As New ClnVendas
            With pd
                .valor = NPed
                .Nome = Me.txtNome.Text
                .Endereco = Me.txtEndereco.Text
                .Bairro = Me.txtBairro.Text
                .Cidade = Me.txtCidade.Text
                .Telefone = Me.mskTelefone.Text
                .NumPedido = Me.txtPedido.Text
                .Cpf_cnpj = Me.mskCPF.Text
                .EnderecoEnt = ""
                .BairroEnt = ""
                .Evento = Me.txtEvento.Text
                .Contrato = Me.txtContrato.Text
                .CEP = Me.mskCEP.Text
                .CEPEnt = ""
                .DataEnt = Trim(Format(Me.dtpDatEntrega.Value, "dd/MM/yyyy"))
                .Data = Me.DtpData.Text
                .Cond_Ped = "E"
                .TipoPedido = "N"
                .Observacao = Me.txtObs.Text
                .Disponivel = txt
                .CondPgto = Me.cmbCondicao.Text

            End With
            pd.Alterar()

            Dim pCli As New clnClientes
            With pCli
                .nome = Me.txtNome.Text
                .endereco = Me.txtEndereco.Text
                .bairro = Me.txtBairro.Text
                .cidade = Me.txtCidade.Text
                .telefone = Me.mskTelefone.Text
                .cpf_cnpj = Me.mskCPF.Text
                .cep = Me.mskCEP.Text
                .data = Me.DtpData.Text
                .observacao = Me.txtObs.Text
                .Evento = Me.txtEvento.Text
            End With
            Dim Cliente As SqlDataReader

            ' The customer is looked up by the trimmed CPF. If a row exists, AltCliPed runs;
            ' otherwise GraCliPed runs.
            Cliente = pCli.PesqCliente(Trim(mskCPF.Text))
            If Trim(mskCPF.Text) <> "" Then
                If Cliente.Read() Then
                    pCli.AltCliPed()
                Else
                    pCli.GraCliPed()
                End If
            End If
            ' The reader stays open while the customer is written, and is closed here on every
            ' path.
            Cliente.Close()
        End If
    End Sub

    ''' <summary>
    ''' Schedules, for the entrega date, the whole remaining balance of every item that is not
    ''' waiting.
    ''' </summary>
    Private Sub btnAjuste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjuste.Click
        Dim n As Integer
        Dim txt, qtd, obs As String
        Dim cep, scod As String
        Dim pedcom As String
        Dim disp As String


        ' Both dates are formatted to dd/MM/yyyy before CDate, so only the day counts. Today is
        ' allowed and an earlier day is refused.
        If CDate(Trim(Format(Me.dtpDatEntrega.Value, "dd/MM/yyyy"))) < CDate(Trim(Format(DateTime.Now, "dd/MM/yyyy"))) Then
            MessageBox.Show("Não é possível realizar a programação", "Programação com Data Retroativa")
            Exit Sub
        End If
        n = MessageBox.Show("Confirma a Programação de Entrega Total para: " & dtpDatEntrega.Text _
                             , txtNome.Text, MessageBoxButtons.YesNo)
        If n = vbYes Then
            ' wdados is a form-level index shared with other code. It is reset to 0 again after
            ' the loop.
            wdados = 0
            While wdados <= dgvItens.RowCount - 1
                ' Rows whose column 8 is "E" are skipped; btnAguardaItem sets that mark.
                If CStr(dgvItens.Rows(wdados).Cells(8).Value) <> "E" Then
                    obs = dgvItens.Rows(wdados).Cells(0).Value
                    qtd = dgvItens.Rows(wdados).Cells(3).Value - dgvItens.Rows(wdados).Cells(7).Value ' Qtd Pedida
                    txt = qtd
                    txt = Replace(txt, ".", "")
                    txt = Replace(txt, ",", ".")
                    scod = ""

                    Dim n1 As New ClnVendas
                    Dim cn1 As SqlDataReader
                    Dim xsaldo As String
                    Dim xSaldoItem As String
                    Dim qtde As Double
                    With n1
                        .NumPedido = txtPedido.Text
                        .Sequencia = dgvItens.Rows(wdados).Cells(0).Value
                    End With

                    ' A failure on one row is shown and ends the schedule, so no success message
                    ' follows it.
                    Try
                        xSaldoItem = 0
                        xsaldo = 0
                        cn1 = n1.PesquisaItemPed(obs)
                        If cn1.Read() Then
                            scod = cn1("cod_pro")
                            xSaldoItem = cn1("qtd")
                            xSaldoItem = cn1("qtdent")
                            ' Only the last assignment matters: ordered minus delivered, for
                            ' example 40 - 10 = 30.
                            xSaldoItem = CStr(cn1("qtd")) - CStr(cn1("qtdent"))
                        End If
                        cn1.Close()

                        Try
                            ' A null committed quantity means the full item balance is available.
                            ' Otherwise the committed amount is subtracted, for example 30 - 5 =
                            ' 25.
                            cn1 = n1.PesqSaldoItem(scod)
                            If cn1.Read() Then
                                If cn1("qtd") Is DBNull.Value = True Then
                                    xsaldo = xSaldoItem
                                Else
                                    xsaldo = cn1("qtd")
                                    xsaldo = xSaldoItem - xsaldo
                                End If

                            End If
                            cn1.Close()
                        Catch ex As Exception
                            ' Exit Sub ends the whole schedule at this row. Rows already written
                            ' stay written, and the grids are not reloaded.
                            MessageBox.Show("Erro na programação: " & ex.Message, "Erro")
                            Exit Sub
                        End Try
                        ' Only strictly positive balances are written. An item of 30 with 30
                        ' already committed gives 0 and is skipped.
                        If xsaldo > 0 And xSaldoItem > 0 Then

                            xsaldo = Replace(xsaldo, ".", "")
                            xsaldo = Replace(xsaldo, ",", ".")

                            Dim nEnt As New ClnEntregas
                            With nEnt
                                ' A blank status and driver "Programado" mark a scheduled
                                ' delivery, dated on dtpDatEntrega.
                                .Estatus = " "
                                .Data = Trim(Format(Me.dtpDatEntrega.Value, "dd/MM/yyyy"))
                                .NumPedido = Trim(txtPedido.Text)
                                .Qtd = xsaldo
                                .cod_pro = scod 'Produtos
                                .Motorista = "Programado"
                                .Obs = ""
                                .ObsStatus = ""
                                .SeqPed = obs
                                .Ordem = 0
                            End With
                            nEnt.Gravar()
                        End If

                    Catch ex As Exception
                        MessageBox.Show("Erro na programação: " & ex.Message, "Erro")
                        Exit Sub
                    End Try
                End If
                wdados = wdados + 1
            End While
            wdados = 0
            CarregaGrid()
            CarregaGrid2()

            MessageBox.Show("Procedimento Realizado Com Sucesso", txtPedido.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Opens the system calculator minimised with focus, through Shell.
    ''' </summary>
    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Dim button As DialogResult
        Dim Teste As Integer
        Shell("calc", AppWinStyle.MinimizedFocus)
    End Sub

    ''' <summary>
    ''' Shows the date picker, quantity box and its label, and resets the quantity to 0. Enter on
    ''' the date moves focus to the quantity, and Enter there runs the single-item schedule.
    ''' </summary>
    Private Sub btnProgItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgItem.Click
        dtpDatProg.Visible = True
        txtQtdItem.Visible = True
        Me.Label39.Visible = True
        txtQtdItem.Text = 0
        dtpDatProg.Focus()
    End Sub

    Private Sub txtCodItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then

            e.Handled = True
            SendKeys.Send("{TAB}")


        End If
    End Sub

    ''' <summary>
    ''' On Enter, schedules the typed quantity of the selected item for dtpDatProg's date if it fits
    ''' the item's balances, then hides the entry controls.
    ''' </summary>
    Private Sub txtQtdItem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdItem.KeyPress
        Dim txt, qtd, xCodPro, scod_pro, obs, cep, disp, xSaldoItem, xSaldoReal As String
        Dim xSaldo As String
        Dim qtde As Integer


        If e.KeyChar = ControlChars.Cr Then

            e.Handled = True
            ' A blank entry becomes 0, so the numeric comparison below has a value.
            If txtQtdItem.Text = "" Then
                txtQtdItem.Text = 0

            End If

            Try
                ' Text that is not a number raises an error here. The outer Catch swallows it and
                ' the controls are still hidden.
                If txtQtdItem.Text > -1 Then

                    Try
                        obs = dgvItens.CurrentRow.Cells(0).Value
                        xSaldo = 0
                        ' The typed quantity is parsed as a Double in the current culture.
                        xSaldo = CDbl(txtQtdItem.Text)

                        scod_pro = ""
                        xSaldoItem = 0
                        xSaldoReal = 0
                        Dim n As New ClnVendas
                        Dim c As SqlDataReader


                        With n
                            .NumPedido = txtPedido.Text
                            .Sequencia = dgvItens.CurrentRow.Cells(0).Value
                        End With

                        ' These are the same two lookups as the pickup: ordered minus delivered,
                        ' then minus the quantity committed for the product, or the whole item
                        ' balance when there is no row.
                        c = n.PesquisaItemPed(obs)
                        If c.Read() Then
                            scod_pro = c("cod_pro")
                            xSaldoItem = CStr(c("qtd")) - CStr(c("qtdent"))
                        End If
                        c.Close()

                        c = n.PesqSaldoItem(scod_pro)
                        If c.Read() Then
                            xSaldoReal = xSaldoItem - CDbl(c("qtd"))
                        Else
                            xSaldoReal = xSaldoItem
                        End If
                        c.Close()

                        ' The quantity must be above zero and within both balances. With balances
                        ' 30 and 18, a value of 18 is scheduled and 19 is refused.
                        If xSaldo > 0 And xSaldo <= CDbl(xSaldoItem) And xSaldo <= CDbl(xSaldoReal) Then

                            xSaldo = Replace(xSaldo, ".", "")
                            xSaldo = Replace(xSaldo, ",", ".")

                            Dim nEnt As New ClnEntregas
                            With nEnt
                                .Estatus = " "
                                ' The date comes from dtpDatProg, not from the entrega date picker
                                ' used for whole-order scheduling.
                                .Data = Trim(Format(Me.dtpDatProg.Value, "dd/MM/yyyy"))
                                .NumPedido = Trim(txtPedido.Text)
                                .Qtd = xSaldo
                                .cod_pro = scod_pro 'Produtos
                                .Motorista = "Programado"
                                .Obs = ""
                                .ObsStatus = ""
                                .SeqPed = obs
                                .Ordem = 0
                            End With
                            nEnt.Gravar()

                        Else
                            MessageBox.Show("Não Será possível Realizar esta programação..", "* A T E N Ç Ã O *")

                        End If
                        txtQtdItem.Text = 0
                        dtpDatProg.Visible = False
                        txtQtdItem.Visible = False
                        Me.Label39.Visible = False

                        'Atualização dos pedido
                        CarregaGrid()
                        CarregaGrid2()

                    Catch ex As Exception
                        MessageBox.Show("Não Será possível Realizar esta programação: " & ex.Message, "* A T E N Ç Ã O *")
                    End Try
                End If

            Catch ex As Exception

            End Try
            ' Resetting and hiding here covers every Enter, including refusals and swallowed
            ' errors.
            txtQtdItem.Text = 0
            dtpDatProg.Visible = False
            txtQtdItem.Visible = False
            Me.Label39.Visible = False


        End If

    End Sub

    ''' <summary>
    ''' Toggles the selected item between waiting ("E") and blank, after a yes/no confirmation
    ''' worded for the current state.
    ''' </summary>
    Private Sub btnAguardaItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAguardaItem.Click
        Dim n As Integer
        Dim Seq, Xestatus As String
        Dim Escolha As Object
        If txtPedido.Text > 0 And dgvItens.RowCount > 0 Then


            Seq = dgvItens.CurrentRow.Cells(0).Value
            Xestatus = dgvItens.CurrentRow.Cells(8).Value
            Try
                ' The new status is chosen before the question is asked, and it is saved only on
                ' Yes.
                If Xestatus = "E" Then
                    n = MessageBox.Show("Deseja Tirar o Item da  Espera? " & dgvItens.CurrentRow.Cells(1).Value, Seq, MessageBoxButtons.YesNo)
                    Xestatus = " "
                Else
                    n = MessageBox.Show("Deseja colocar o Item em Espera? " & dgvItens.CurrentRow.Cells(1).Value, Seq, MessageBoxButtons.YesNo)
                    Xestatus = "E"
                End If


                If n = vbYes Then

                    Dim nEnt As New ClnVendas
                    With nEnt
                        .NumPedido = Me.txtPedido.Text
                        .Sequencia = Seq
                        .Estatus = Xestatus
                    End With
                    ' EsperaItem receives the order number, item sequence and new status.
                    nEnt.EsperaItem()

                    'Atualização dos pedido
                    CarregaGrid()
                    CarregaGrid2()
                    CarregaGrid3()
                    MessageBox.Show("Registro Atualizado com sucesso", Seq, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Shows how many orders are due on the chosen entrega date, using TotalPEntr's TTPed column.
    ''' </summary>
    Private Sub dtpDatEntrega_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDatEntrega.ValueChanged
        Dim c As SqlDataReader
        Dim Produto, xqtd As String
        Dim caixa As Integer
        Dim qtde As Integer

        Dim n As New ClnVendas

        c = n.TotalPEntr(Trim(Format(Me.dtpDatEntrega.Value, "dd/MM/yyyy")))
        If c.Read() Then
            Try
                ' A TTPed value that cannot be shown as text falls to 0, as does an empty result.
                lblPedEntre.Text = c("TTPed")
            Catch ex As Exception
                lblPedEntre.Text = 0
            End Try

        Else
            lblPedEntre.Text = 0
        End If
        c.Close()
    End Sub

#Region "Tratganto campo de pesquisa"

    ''' <summary>
    ''' Each keystroke in the name field sets wControleGrid to 2 and reloads grid 4 with the current
    ''' text.
    ''' </summary>
    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        wControleGrid = 2
        CarregaGrid4()
    End Sub
    ''' <summary>
    ''' Each Validated handler in this group resets the field's colour once its value is accepted.
    ''' txtObs is painted pink by its own KeyPress handler.
    ''' </summary>
    Private Sub txtNome_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.Validated
        txtNome.BackColor = Color.White
    End Sub
    Private Sub mskTelefone_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskTelefone.Validated
        mskTelefone.BackColor = Color.White
    End Sub
    Private Sub txtEndereco_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndereco.Validated
        txtEndereco.BackColor = Color.White
    End Sub
    Private Sub txtCidade_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCidade.Validated
        txtCidade.BackColor = Color.White
    End Sub
    Private Sub txtObs_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtObs.Validated
        txtObs.BackColor = Color.White
    End Sub
    Private Sub txtBairro_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBairro.Validated
        txtBairro.BackColor = Color.White
    End Sub
    Private Sub mskCPF_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mskCPF.Validated
        mskCPF.BackColor = Color.White
    End Sub
    Private Sub txtFator1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFator1.Validated
        txtFator1.BackColor = Color.LightCyan
    End Sub
    ''' <summary>
    ''' Validation of txtObservacao recolours txtQtd.
    ''' </summary>
    Private Sub txtObservacao_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtObservacao.Validated
        txtQtd.BackColor = Color.LightCyan
    End Sub

    Private Sub txtProduto_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProduto.Validated
        txtProduto.BackColor = Color.LightCyan
    End Sub

    ''' <summary>
    ''' The product field turns pink while it is being validated and returns to LightCyan once
    ''' validation succeeds.
    ''' </summary>
    Private Sub txtProduto_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProduto.Validating
        txtProduto.BackColor = Color.Pink
    End Sub

    ''' <summary>
    ''' Enter on the schedule date moves focus to the quantity box, whose own Enter handler performs
    ''' the scheduling.
    ''' </summary>
    Private Sub dtpDatProg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpDatProg.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            txtQtdItem.Focus()
        End If
    End Sub
#End Region


End Class
