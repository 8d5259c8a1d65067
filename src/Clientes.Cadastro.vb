' Customer-registration form that keeps a customer grid, an open-accounts grid and a paid-accounts
' grid in step, and edits one customer record at a time. CarregaGrid fills the customer grid from
' the name filter and the search combo. CarregaGrid3 and CarregaGrid4 load the accounts of
' whichever customer row is current, keyed by that row's fifth cell. New and Alterar unlock the
' input fields and set V_TipoGravacao to 1 or 2. Gravar reads that value to insert or update
' through clnClientes, then locks the fields again and reloads the customer grid.
Imports System.Drawing.Printing

Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

    Dim WithEvents m_PrintDocument As PrintDocument

    Dim WithEvents m_PrintDocument3 As PrintDocument

    Dim WithEvents m_PrintDocument4 As PrintDocument


    ''' <summary>
    ''' Sets wPesquisa from the search combo before calling Lista2 with the filter text, then binds
    ''' the first returned table. Nothing here catches errors, so a failed query or a missing column
    ''' name in the width lines below throws to the caller.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim Clientes As New clnClientes

        With Clientes
            .wPesquisa = Me.cmbPesquisa.Text
        End With

        dgv.DataSource = Clientes.Lista2(txtNomes.Text).Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan

        dgv.Columns.Item("Nome").Width = 180
        dgv.Columns.Item("Telefone").Width = 100
        dgv.Columns.Item("Documento").Width = 100
        dgv.Columns.Item("Evento").Width = 210
        dgv.Columns.Item("cod_cli").Width = 40

        ' Picks the column by position, so it depends on the column order of the table Lista2
        ' returns.
        With Me.dgv.Columns.Item(4)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With


    End Sub
    ''' <summary>
    ''' Binds the open accounts of the current customer, then recomputes each row's corrected amount
    ''' and shows the total in the tab title.
    ''' </summary>
    Private Sub CarregaGrid3()

        ' A failure here, such as having no current customer row, empties the grid, so the overdue
        ' loop below and the total run on no rows.
        Try
            Dim Conta As New ClnContas
            Me.dgvContasR.DataSource = Conta.ListaR(CStr(dgv.CurrentRow.Cells(4).Value)).Tables(0)

            dgvContasR.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
            dgvContasR.Columns.Item("chkColuna").Width = 50
            dgvContasR.Columns.Item("Contrato").Width = 60
            dgvContasR.Columns.Item("Descricao").Width = 110
            dgvContasR.Columns.Item("Data").Width = 70
            dgvContasR.Columns.Item("valor").DefaultCellStyle.Format = "C2"
            dgvContasR.Columns.Item("valor").Width = 75
            dgvContasR.Columns.Item("Meses").Width = 40
            dgvContasR.Columns.Item("Correcao").DefaultCellStyle.Format = "C2"
            dgvContasR.Columns.Item("Correcao").Width = 75
            dgvContasR.Columns.Item("Sequencia").Width = 45

            With Me.dgvContasR.Columns.Item(0)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With Me.dgvContasR.Columns.Item(1)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With Me.dgvContasR.Columns.Item(3)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

            With Me.dgvContasR.Columns.Item(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With Me.dgvContasR.Columns.Item(5)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With Me.dgvContasR.Columns.Item(6)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With Me.dgvContasR.Columns.Item(7)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

        Catch ex As Exception
            Me.dgvContasR.DataSource = Nothing
        End Try

        ' These counters are fields outside this method, so they are reset here before they serve
        ' as row index and per-row results.
        wdados = 0
        wDiasCalc = 0
        wMesCalc = 0
        Dim wValorOmulta As Double = 0

        While wdados <= dgvContasR.RowCount - 1
            Try
                ' Counts whole days and month boundaries from the due date in the fourth cell to
                ' today. Today is formatted and parsed back to drop the time of day. Example: due
                ' 28/01, today 02/02 gives 5 days and 1 month. If parsing fails, the empty Catch
                ' keeps the previous row's values, or zero on the first row.
                wDiasCalc = DateDiff(DateInterval.Day, CDate(dgvContasR.Rows(wdados).Cells(3).Value), CDate(Format(Date.Now, "dd/MM/yyyy")))
                wMesCalc = DateDiff(DateInterval.Month, CDate(dgvContasR.Rows(wdados).Cells(3).Value), CDate(Format(Date.Now, "dd/MM/yyyy")))
            Catch ex As Exception

            End Try

            ' Only rows past their due date are corrected; a row due today or later gets 0 days
            ' and takes the else branch.
            If wDiasCalc > 0 Then

                dgvContasR.Rows(wdados).Cells(5).Value = wMesCalc

                ' Corrected value = value × (1 + months × wEmpMulta / 100) + days × wEmpMora. For
                ' example, value 100, 1 month, wEmpMulta 2, 5 days and wEmpMora 0.5 give 100 ×
                ' 1.02 + 2.5 = 104.50.
                dgvContasR.Rows(wdados).Cells(6).Value = dgvContasR.Rows(wdados).Cells(4).Value * (1 + (wMesCalc * Login.wEmpMulta) / 100) + (wDiasCalc * Login.wEmpMora)

                dgvContasR.Rows(wdados).Cells(6).Style.ForeColor = Drawing.Color.Red

            Else
                ' A row that is not overdue shows its plain value in the correction column, so the
                ' total below still counts it.
                dgvContasR.Rows(wdados).Cells(6).Value = dgvContasR.Rows(wdados).Cells(4).Value
            End If

            ' Adds every row's seventh cell, overdue or not, going through CStr and CDbl, so the
            ' number format follows the current culture.
            wValorOmulta += CDbl(CStr(dgvContasR.Rows(wdados).Cells(6).Value))

            wdados = wdados + 1
        End While

        Me.TabPage3.Text = "Contas em Aberto --> " & Format(Val(wValorOmulta), "c2")


    End Sub
    ''' <summary>
    ''' Binds the paid accounts of the current customer, using the same fifth-cell key as
    ''' CarregaGrid3; any failure leaves the grid unbound. No totals are computed for this grid.
    ''' </summary>
    Private Sub CarregaGrid4()

        Try
            Dim Conta As New ClnContas
            Me.dgvCtaPagas.DataSource = Conta.ListaR2(CStr(dgv.CurrentRow.Cells(4).Value)).Tables(0)

            dgvCtaPagas.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSkyBlue
            dgvCtaPagas.Columns.Item("Pedido").Width = 50
            dgvCtaPagas.Columns.Item("Descricao").Width = 80
            dgvCtaPagas.Columns.Item("Data").Width = 70
            dgvCtaPagas.Columns.Item("valor").DefaultCellStyle.Format = "C2"
            dgvCtaPagas.Columns.Item("valor").Width = 75
            dgvCtaPagas.Columns.Item("Pgto").Width = 70
            dgvCtaPagas.Columns.Item("VPgto").DefaultCellStyle.Format = "C2"
            dgvCtaPagas.Columns.Item("VPgto").Width = 75
            dgvCtaPagas.Columns.Item("Sequencia").Width = 45

            With Me.dgvCtaPagas.Columns.Item(0)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With Me.dgvCtaPagas.Columns.Item(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With Me.dgvCtaPagas.Columns.Item(3)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

            With Me.dgvCtaPagas.Columns.Item(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With Me.dgvCtaPagas.Columns.Item(5)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

        Catch ex As Exception
            Me.dgvCtaPagas.DataSource = Nothing
        End Try

    End Sub
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Clears and unlocks the form for a new customer and sets V_TipoGravacao to 1, so the next
    ''' Gravar inserts instead of updating.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click

        Me.txtInsc_Est.Text = " "
        Me.cmbRamoAtiv.SelectedIndex = 0
        ' Cleared again further down, so the sex field ends up empty, and the same happens to the
        ' state registration set just above.
        Me.txtSexo.Text = "M"
        ' Assigning a Double to Text converts it to a string, so the box shows "0".
        Me.txtCredito.Text = 0.00
        Me.txtDesconto.Text = 0.00

        Me.txtBairro.Clear()

        Me.mskCelular.Clear()
        Me.mskCEP.Clear()
        Me.txtCidade.Clear()
        Me.mskCPF_CNPJ.Clear()
        Me.txtEmail.Clear()

        Me.mskFax.Clear()
        Me.txtSexo.Clear()
        Me.txtSite.Clear()

        Me.mskTelefone.Clear()
        Me.txtObservacao.Clear()

        Me.txtNome.Clear()
        Me.txtEndereco.Clear()

        Me.txtContato.Clear()
        Me.txtInsc_Est.Clear()

        Me.txtEvento.Clear()

        Me.cmbEstado.SelectedIndex = 0

        btnCEP.Enabled = True
        txtCredito.Enabled = True
        txtDesconto.Enabled = True
        Me.txtBairro.Enabled = True

        Me.mskCelular.Enabled = True
        Me.cmbEstado.Enabled = True
        Me.mskCEP.Enabled = True
        Me.txtCidade.Enabled = True
        Me.mskCPF_CNPJ.Enabled = True
        Me.txtEmail.Enabled = True

        Me.mskFax.Enabled = True

        txtSite.Enabled = True
        Me.mskTelefone.Enabled = True
        Me.txtObservacao.Enabled = True

        Me.txtNome.Enabled = True
        Me.txtEvento.Enabled = True
        Me.txtEndereco.Enabled = True

        Me.txtContato.Enabled = True
        Me.txtInsc_Est.Enabled = True
        Me.cmbRamoAtiv.Enabled = True
        CheckBox1.Enabled = True

        ' Checked means an individual: Gravar sends "F" when this box is checked and "J" when it
        ' is not.
        Me.CheckBox1.Checked = True
        Me.txtInsc_Est.Enabled = True
        Me.txtSexo.Enabled = True
        Me.txtContato.Enabled = True

        Me.txtSite.Enabled = True
        Me.mskFax.Enabled = True

        dtpNascimento.Enabled = True

        btnNovo.Enabled = False
        btnGravar.Enabled = True
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        txtNome.Focus()
        ' Moves to the tab holding the input fields; Gravar switches back to the first tab after
        ' saving.
        TabControl1.SelectedIndex = 1
        V_TipoGravacao = 1

    End Sub


    ''' <summary>
    ''' Re-enables these five fields on every click, whichever state the box ends up in.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click

        Me.txtInsc_Est.Enabled = True
        Me.txtSexo.Enabled = True
        Me.txtContato.Enabled = True

        Me.txtSite.Enabled = True
        Me.mskFax.Enabled = True


    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        ' A new record always goes out with code 0, whatever TextBox3 held before.
        If V_TipoGravacao = 1 Then
            TextBox3.Text = 0
        End If

        ' Checks the name first, then the document, and stops at the first empty one, leaving
        ' focus on it.
        If txtNome.Text = "" Then
            MessageBox.Show("Digite um nome")
            txtNome.Focus()
        Else

            If mskCPF_CNPJ.Text = "" Then
                MessageBox.Show("Informe um numero de Documento")
                mskCPF_CNPJ.Focus()
            Else

                Dim cpf_cgc As String

                If CheckBox1.Checked Then
                    cpf_cgc = "F"
                Else
                    cpf_cgc = "J"
                End If

                ' Commas become periods before the values reach clnClientes, and they are turned
                ' back after saving, so "12,50" is sent as "12.50" and shown again as "12,50".
                txtCredito.Text = Replace(txtCredito.Text, ",", ".")
                txtDesconto.Text = Replace(txtDesconto.Text, ",", ".")

                Dim Clientes As New clnClientes

                With Clientes
                    .nome = Trim(txtNome.Text)
                    .tipo_pessoa = cpf_cgc
                    .bairro = Trim(txtBairro.Text)
                    .estado = Trim(cmbEstado.Text)
                    .cep = Trim(mskCEP.Text)
                    .data = Trim(Format(Me.dtpData.Value, "dd/MM/yyyy"))
                    .nascimento = Trim(Format(Me.dtpNascimento.Value, "dd/MM/yyyy"))
                    .cidade = Trim(txtCidade.Text)
                    .observacao = Trim(txtObservacao.Text)
                    .cpf_cnpj = Trim(mskCPF_CNPJ.Text)
                    .telefone = Trim(mskTelefone.Text)
                    .celular = Trim(mskCelular.Text)
                    .sexo = Trim(txtSexo.Text)
                    .site = Trim(txtSite.Text)
                    .email = Trim(txtEmail.Text)
                    .contato = Trim(txtContato.Text)
                    .inscmun = ""
                    .RamoAtividade = Me.cmbRamoAtiv.Text
                    .inscest = Trim(txtInsc_Est.Text)
                    .endereco = Trim(txtEndereco.Text)
                    .Apelido = ""
                    .tipo_pessoa = cpf_cgc
                    ' TextBox3 must hold an integer here; CInt throws otherwise, and nothing in
                    ' this method catches it.
                    .codigo = CInt(TextBox3.Text)
                    .Credito = txtCredito.Text
                    .Desconto = txtDesconto.Text
                    .Evento = txtEvento.Text

                End With

                ' Mode 1 comes only from New and mode 2 only from Alterar, so this picks insert or
                ' update.
                If V_TipoGravacao = 1 Then
                    Clientes.Gravar()
                Else
                    Clientes.Alterar()

                End If


                txtCredito.Text = Replace(txtCredito.Text, ".", ",")
                txtDesconto.Text = Replace(txtDesconto.Text, ".", ",")

                btnCEP.Enabled = False
                Me.txtEvento.Enabled = False
                Me.txtBairro.Enabled = False

                Me.mskCelular.Enabled = False
                Me.cmbEstado.Enabled = False
                Me.dtpNascimento.Enabled = False

                Me.mskCEP.Enabled = False
                Me.txtCidade.Enabled = False
                Me.mskCPF_CNPJ.Enabled = False
                Me.txtEmail.Enabled = False

                Me.mskFax.Enabled = False

                Me.txtCredito.Enabled = False
                txtDesconto.Enabled = False
                Me.txtSexo.Enabled = False
                Me.txtSite.Enabled = False
                Me.mskTelefone.Enabled = False

                Me.txtObservacao.Enabled = False

                Me.txtNome.Enabled = False
                Me.txtEndereco.Enabled = False

                Me.txtContato.Enabled = False
                Me.txtInsc_Est.Enabled = False
                Me.cmbRamoAtiv.Enabled = False
                CheckBox1.Enabled = False

                Me.TabControl1.SelectedIndex = 0
                Me.btnGravar.Enabled = False
                Me.btnNovo.Enabled = True

                ' Only access levels of 3 or more get Alterar and Excluir back after saving; Val
                ' turns a non-numeric level into 0.
                If Val(PrivoVia.Login.wAcesso) >= 3 Then
                    btnAlterar.Enabled = True
                    btnExcluir.Enabled = True

                End If

                ' Only the customer grid is reloaded after saving; the account grids keep their
                ' rows until the next reload.
                CarregaGrid()
            End If
        End If

    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        ' Deletion needs a code above 1 and an empty open-accounts grid, since RowCount - 1 < 0
        ' only when RowCount is 0. A customer with open accounts cannot be deleted.
        If Val(TextBox3.Text) > 1 And dgvContasR.RowCount - 1 < 0 Then


            Try
                Dim opc As Integer

                ' The DialogResult is stored as an integer and compared with vbYes, which has the
                ' same value as DialogResult.Yes.
                opc = MessageBox.Show("Deseja excluir o registro? " & txtNome.Text, TextBox3.Text, MessageBoxButtons.YesNo)

                If opc = vbYes Then
                    Dim Clientes As New clnClientes
                    Clientes.Excluir(TextBox3.Text)
                    MessageBox.Show("Registro excluído com sucesso", TextBox3.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' The tab switch and the reloads run whether or not the user confirmed the
                ' deletion.
                Me.TabControl1.SelectedIndex = 0

                CarregaGrid()

                CarregaGrid3()
                CarregaGrid4()
            Catch ex As Exception
                ' Catches failures from the deletion call and from all three reloads alike.
                MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
            End Try
        Else
            MessageBox.Show("Exclusão não permitida", "Atenção")

        End If

    End Sub

    ''' <summary>
    ''' Runs on every change to the filter text, resetting the marked counter and hiding GroupBox3.
    ''' </summary>
    Private Sub txtNomes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomes.TextChanged
        Me.lblMarcados.Text = 0
        GroupBox3.Visible = False

        ' The customer grid must reload first, because the two account grids read its current row.
        CarregaGrid()
        CarregaGrid3()
        CarregaGrid4()

    End Sub

    ''' <summary>
    ''' Sets V_TipoGravacao to 2 so Gravar calls Alterar with the code already in TextBox3. The
    ''' name, document, credit and discount fields are unlocked only for access level 3 or more, and
    ''' everything else is unlocked for every user.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        Me.TabControl1.SelectedIndex = 1
        V_TipoGravacao = 2

        If Val(PrivoVia.Login.wAcesso) >= 3 Then

            Me.txtCredito.Enabled = True
            txtDesconto.Enabled = True
            Me.txtNome.Enabled = True

            Me.mskCPF_CNPJ.Enabled = True
        End If

        Me.txtEndereco.Enabled = True
        btnCEP.Enabled = True
        Me.txtBairro.Enabled = True
        Me.txtCidade.Enabled = True
        Me.txtEmail.Enabled = True
        Me.txtEvento.Enabled = True

        Me.txtObservacao.Enabled = True
        Me.txtSexo.Enabled = True

        Me.cmbEstado.Enabled = True
        Me.mskCelular.Enabled = True
        Me.mskCEP.Enabled = True

        Me.mskTelefone.Enabled = True
        CheckBox1.Enabled = True

        Me.cmbRamoAtiv.Enabled = True
        dtpNascimento.Enabled = True
        Me.txtNome.Focus()

        btnNovo.Enabled = False
        btnGravar.Enabled = True
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False

        Me.txtInsc_Est.Enabled = True
        Me.txtSexo.Enabled = True
        Me.txtContato.Enabled = True
        Me.txtSite.Enabled = True
        Me.mskFax.Enabled = True

    End Sub

End Class
