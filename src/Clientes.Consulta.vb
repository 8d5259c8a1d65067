' Shows customer records on the Clientes form and handles the partial-payment panel for that
' customer's receivables. When the form loads, when its tab control is clicked, and when its grid
' is clicked or double-clicked, the code looks the customer up through clnClientes.ListarUsuario.
' The key is the value in the fifth cell (index 4) of dgv's current row. It copies the first
' returned row into the detail controls and then closes the reader. The click handlers put every
' edit field in read-only mode, and the Alterar/Excluir buttons depend on Login.wAcesso being at
' least 3. The payment panel (GroupBox3) totals the ticked rows of dgvContasR, and Cancelar
' unticks them again. The Word helpers act on objWord, which must already hold an open document.
Imports System.Data.SqlClient
Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the form in view mode before reloading the selected customer: every edit field and
    ''' btnGravar are disabled. Unlike the grid handlers, it leaves btnNovo, btnAlterar and
    ''' btnExcluir as they were.
    ''' </summary>
    Private Sub TabControl1_Click(sender As System.Object, e As System.EventArgs) Handles TabControl1.Click
        txtCredito.Enabled = False 'não permite alteração do credito direto na tela
        txtDesconto.Enabled = False
        mskCelular.Enabled = False
        cmbEstado.Enabled = False
        mskCEP.Enabled = False
        txtCidade.Enabled = False
        txtBairro.Enabled = False
        mskCPF_CNPJ.Enabled = False
        txtEmail.Enabled = False
        mskFax.Enabled = False
        txtSexo.Enabled = False
        txtSite.Enabled = False
        mskTelefone.Enabled = False
        txtObservacao.Enabled = False
        txtNome.Enabled = False
        txtEndereco.Enabled = False
        txtContato.Enabled = False
        txtInsc_Est.Enabled = False
        cmbRamoAtiv.Enabled = False
        txtEvento.Enabled = False
        dtpNascimento.Enabled = False
        CheckBox1.Enabled = False
        btnGravar.Enabled = False
        ' Cleared first because the Historico read below swallows its errors; without this a
        ' customer lacking history would show the previous customer's text.
        txtHistorico.Text = ""
        dtpNascimento.Enabled = False

        Try
            Dim reg As SqlDataReader
            Dim Clientes As New clnClientes
            ' If dgv has no current row, this throws and the outer Catch leaves every field
            ' holding the previous customer's values.
            reg = Clientes.ListarUsuario(dgv.CurrentRow.Cells(4).Value)
            ' Only the first matching row is used; when none is found the controls keep their old
            ' contents.
            If reg.Read() Then
                TextBox3.Text = reg.Item("cod_cli")
                txtNome.Text = reg.Item("nome")
                txtEvento.Text = reg.Item("evento")
                txtEndereco.Text = reg.Item("endereco")
                txtBairro.Text = reg.Item("bairro")
                txtCidade.Text = reg.Item("cidade")
                txtEmail.Text = reg.Item("email")
                txtObservacao.Text = reg.Item("observacao") ' Caso o cliente provoque quakek problema ao cadastro do usuario
                txtSexo.Text = reg.Item("sexo")
                txtContato.Text = reg.Item("contato")
                cmbEstado.Text = reg.Item("estado")
                ' Spaces are stripped before the value goes into the masked box, e.g. "11 9876
                ' 5432" becomes "1198765432", so only the characters themselves fill the mask.
                mskCelular.Text = (reg.Item("celular")).replace(" ", "")
                mskCEP.Text = reg.Item("cep")
                mskCPF_CNPJ.Text = reg.Item("cpf_cnpj")
                mskTelefone.Text = ((reg.Item("telefone")).replace(" ", ""))
                ' Format yields a dd/MM/yyyy string that is converted back to a Date on
                ' assignment, so the conversion relies on the current culture reading day before
                ' month.
                dtpData.Value = Format(reg.Item("Data"), "dd/MM/yyyy")
                txtCredito.Text = reg.Item("credito")
                txtDesconto.Text = reg.Item("desconto")
                cmbRamoAtiv.Text = reg.Item("ramoatividade")
                ' Birth date and history have their own Try, so the rest still loads; a customer
                ' without a birth date shows today, not the previous customer's.
                Try
                    dtpNascimento.Text = Format((reg.Item("nascimento")), "dd/MM/yyyy")
                Catch ex As Exception
                    dtpNascimento.Value = Date.Today
                End Try

                Try
                    txtHistorico.Text = reg.Item("Historico")
                Catch ex As Exception

                End Try
            End If
            reg.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Besides loading the record, this closes any open payment panel and zeroes the ticked-row
    ''' counter, so a panel started for one customer does not carry over to the next.
    ''' </summary>
    Private Sub dgv_Click(sender As System.Object, e As System.EventArgs) Handles dgv.Click
        lblMarcados.Text = 0
        GroupBox3.Visible = False
        txtHistorico.Text = ""
        Try
            Dim reg As SqlDataReader
            Dim Clientes As New clnClientes
            reg = Clientes.ListarUsuario(dgv.CurrentRow.Cells(4).Value)
            If reg.Read() Then
                TextBox3.Text = reg.Item("cod_cli")
                txtNome.Text = reg.Item("nome")
                txtEvento.Text = reg.Item("evento")
                txtEndereco.Text = reg.Item("endereco")
                txtBairro.Text = reg.Item("bairro")
                txtCidade.Text = reg.Item("cidade")
                txtEmail.Text = reg.Item("email")
                txtObservacao.Text = reg.Item("observacao") ' Caso o cliente provoque quakek problema ao cadastro do usuario
                txtSexo.Text = reg.Item("sexo")
                txtContato.Text = reg.Item("contato")
                cmbEstado.Text = reg.Item("estado")
                mskCelular.Text = (reg.Item("celular")).replace(" ", "")
                mskCEP.Text = reg.Item("cep")
                mskCPF_CNPJ.Text = reg.Item("cpf_cnpj")
                mskTelefone.Text = ((reg.Item("telefone")).replace(" ", ""))
                dtpData.Value = Format(reg.Item("Data"), "dd/MM/yyyy")
                txtCredito.Text = reg.Item("credito")
                txtDesconto.Text = reg.Item("desconto")
                cmbRamoAtiv.Text = reg.Item("ramoatividade")
                Try
                    dtpNascimento.Text = Format((reg.Item("nascimento")), "dd/MM/yyyy")
                Catch ex As Exception
                    dtpNascimento.Value = Date.Today
                End Try

                Try
                    txtHistorico.Text = reg.Item("Historico")
                Catch ex As Exception

                End Try

            End If
            reg.Close()

            txtCredito.Enabled = False 'não permite alteração do credito direto na tela
            txtDesconto.Enabled = False
            txtBairro.Enabled = False
            mskCelular.Enabled = False
            cmbEstado.Enabled = False
            mskCEP.Enabled = False
            txtCidade.Enabled = False
            mskCPF_CNPJ.Enabled = False
            txtEmail.Enabled = False
            mskFax.Enabled = False
            txtSexo.Enabled = False
            txtSite.Enabled = False
            mskTelefone.Enabled = False
            txtObservacao.Enabled = False
            txtNome.Enabled = False
            txtEndereco.Enabled = False
            txtContato.Enabled = False
            txtInsc_Est.Enabled = False
            dtpNascimento.Enabled = False
            cmbRamoAtiv.Enabled = False
            CheckBox1.Enabled = False

            btnGravar.Enabled = False
            btnNovo.Enabled = True
            ' Buttons are only ever enabled here, never disabled; for lower levels they keep the
            ' disabled state set in Clientes_Load.
            If Val(Login.wAcesso) >= 3 Then
                btnAlterar.Enabled = True
                btnExcluir.Enabled = True
            End If

        Catch ex As Exception

        End Try
        ' Placed after the Try so grids 3 and 4 refresh even when loading the record failed.
        CarregaGrid3()
        CarregaGrid4()
    End Sub

    ''' <summary>
    ''' Same load-and-lock sequence as dgv_Click, but it also switches to the second tab; it does
    ''' not reset lblMarcados or refresh grids 3 and 4.
    ''' </summary>
    Private Sub dgv_DoubleClick(sender As Object, e As System.EventArgs) Handles dgv.DoubleClick
        txtHistorico.Text = ""


        Try
            Dim reg As SqlDataReader
            Dim Clientes As New clnClientes
            reg = Clientes.ListarUsuario(dgv.CurrentRow.Cells(4).Value)
            If reg.Read() Then
                TextBox3.Text = reg.Item("cod_cli")
                txtNome.Text = reg.Item("nome")
                txtEvento.Text = reg.Item("evento")
                txtEndereco.Text = reg.Item("endereco")
                txtBairro.Text = reg.Item("bairro")
                txtCidade.Text = reg.Item("cidade")
                txtEmail.Text = reg.Item("email")
                txtObservacao.Text = reg.Item("observacao") ' Caso o cliente provoque quakek problema ao cadastro do usuario
                txtSexo.Text = reg.Item("sexo")
                txtContato.Text = reg.Item("contato")
                cmbEstado.Text = reg.Item("estado")
                mskCelular.Text = (reg.Item("celular")).replace(" ", "")
                mskCEP.Text = reg.Item("cep")
                mskCPF_CNPJ.Text = reg.Item("cpf_cnpj")
                mskTelefone.Text = ((reg.Item("telefone")).replace(" ", ""))
                dtpData.Value = Format(reg.Item("Data"), "dd/MM/yyyy")
                txtCredito.Text = reg.Item("credito")
                txtDesconto.Text = reg.Item("desconto")
                cmbRamoAtiv.Text = reg.Item("ramoatividade")
                Try
                    dtpNascimento.Text = Format((reg.Item("nascimento")), "dd/MM/yyyy")
                Catch ex As Exception
                    dtpNascimento.Value = Date.Today
                End Try

                Try
                    txtHistorico.Text = reg.Item("Historico")
                Catch ex As Exception

                End Try
            End If
            reg.Close()


            txtCredito.Enabled = False 'não permite alteração do credito direto na tela
            txtDesconto.Enabled = False
            txtBairro.Enabled = False
            mskCelular.Enabled = False
            cmbEstado.Enabled = False
            mskCEP.Enabled = False
            txtCidade.Enabled = False
            mskCPF_CNPJ.Enabled = False
            txtEmail.Enabled = False
            mskFax.Enabled = False
            txtSexo.Enabled = False
            txtSite.Enabled = False
            mskTelefone.Enabled = False
            txtObservacao.Enabled = False
            txtNome.Enabled = False
            txtEndereco.Enabled = False
            txtContato.Enabled = False
            txtInsc_Est.Enabled = False
            cmbRamoAtiv.Enabled = False
            CheckBox1.Enabled = False
            dtpNascimento.Enabled = False
            TabControl1.SelectedIndex = 1
            btnGravar.Enabled = False
            btnNovo.Enabled = True
            If Val(Login.wAcesso) >= 3 Then
                btnAlterar.Enabled = True
                btnExcluir.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps txtCredito numeric with a comma decimal separator. Enter is consumed, turns an empty
    ''' box into "0" and moves focus on. A dot is turned into a comma, so typing "12.5" shows
    ''' "12,5". Any further separator, and any key other than a digit or backspace, is discarded.
    ''' </summary>
    Private Sub txtCredito_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCredito.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            If txtCredito.Text = "" Then
                txtCredito.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If


        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If

        ' Chr(44) is the comma; because dots were mapped to commas just above, a second separator
        ' of either kind is rejected once the text already contains one.
        If e.KeyChar = Chr(44) And InStr(txtCredito.Text, ",") <> 0 Then
            e.KeyChar = ""
        Else
            If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And Not e.KeyChar = "," Then e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' The order matters here: CarregaGrid must fill dgv before the lookup, which reads
    ''' dgv.CurrentRow. The button restrictions at the end then override whatever the designer set.
    ''' </summary>
    Private Sub Clientes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtHistorico.Text = ""
        ' Access levels below 5 lose TabControl2 entirely.
        If Login.wAcesso < 5 Then
            TabControl2.Visible = False
        End If
        cmbPesquisa.SelectedIndex = 0

        Dim regform As SqlDataReader
        Dim objfrm As New ClnFormaPgt

        ' Every returned payment form is filtered on the client side below.
        regform = objfrm.ListarForma("")

        While regform.Read()
            ' Only rows whose estatus is "A" and tipoforma is "V" are offered.
            If regform.Item("estatus") = "A" And regform.Item("tipoforma") = "V" Then
                ' Each entry is the code, two spaces, then the name, e.g. code 3 and forma "X"
                ' give "3  X".
                cmbForma.Items.Add(regform.Item("codigo") & "  " & regform.Item("forma"))
            End If
        End While
        regform.Close()

        ' Left empty when no payment form is active ("A") with type "V"; btnConfirma asks for one.
        If cmbForma.Items.Count > 0 Then cmbForma.SelectedIndex = 0

        CarregaGrid()

        Try
            Dim reg As SqlDataReader
            Dim Clientes As New clnClientes
            reg = Clientes.ListarUsuario(dgv.CurrentRow.Cells(4).Value)
            If reg.Read() Then
                TextBox3.Text = reg.Item("cod_cli")
                txtNome.Text = reg.Item("nome")
                txtEvento.Text = reg.Item("evento")
                txtEndereco.Text = reg.Item("endereco")
                txtBairro.Text = reg.Item("bairro")
                txtCidade.Text = reg.Item("cidade")
                txtEmail.Text = reg.Item("email")
                txtObservacao.Text = reg.Item("observacao") ' Caso o cliente provoque quakek problema ao cadastro do usuario
                txtSexo.Text = reg.Item("sexo")
                txtContato.Text = reg.Item("contato")
                cmbEstado.Text = reg.Item("estado")
                mskCelular.Text = (reg.Item("celular")).replace(" ", "")
                mskCEP.Text = reg.Item("cep")
                mskCPF_CNPJ.Text = reg.Item("cpf_cnpj")
                mskTelefone.Text = ((reg.Item("telefone")).replace(" ", ""))
                dtpData.Value = Format(reg.Item("Data"), "dd/MM/yyyy")
                txtCredito.Text = reg.Item("credito")
                txtDesconto.Text = reg.Item("desconto")
                cmbRamoAtiv.Text = reg.Item("ramoatividade")
                ' Unlike the click handlers, a failed birth-date read leaves the picker as it was
                ' instead of setting today.
                Try
                    dtpNascimento.Text = Format((reg.Item("nascimento")), "dd/MM/yyyy")
                Catch ex As Exception

                End Try

                Try
                    txtHistorico.Text = reg.Item("Historico")
                Catch ex As Exception

                End Try
            End If
            reg.Close()


        Catch ex As Exception

        End Try

        CarregaGrid3()
        CarregaGrid4()
        ' Below level 3 the user cannot change, delete or take partial payments.
        If Val(Login.wAcesso) < 3 Then
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
            btnPgtoPar.Enabled = False
        End If
        lblMarcados.Text = 0
    End Sub

    ''' <summary>
    ''' Modal: execution resumes only after AbreContrato is closed.
    ''' </summary>
    Private Sub btnFicha_Click(sender As System.Object, e As System.EventArgs) Handles btnFicha.Click
        AbreContrato.ShowDialog()
    End Sub

    ''' <summary>
    ''' Passing False closes the active document without saving, then quits Word. The reference is
    ''' cleared, so objWord must be reopened before SubstituiVariavel can be used again.
    ''' </summary>
    Private Sub fechaWord()
        objWord.ActiveDocument.Close(False)
        objWord.Quit()
        objWord = Nothing
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of Achar with Substituir in the open Word document. Each
    ''' successful Execute moves the selection onto the next match, and the text is put on the
    ''' clipboard and pasted over that selection. Whatever the user had on the clipboard is lost.
    ''' Any Word error ends the replacement silently.
    ''' </summary>
    Private Sub SubstituiVariavel(ByVal Achar As String, ByVal Substituir As String)
        Try
            With objWord.Selection.Find
                'Procura
                .Text = Achar.ToString
                'Substitui
                .Replacement.Text = Substituir.ToString
                ' Plain literal search: case-insensitive, partial words match, no wildcards or
                ' formatting.
                .Forward = True
                .Format = False
                .MatchCase = False
                .MatchWholeWord = False
                .MatchWildcards = False
                .MatchSoundsLike = False
                .MatchAllWordForms = False
                'Enquanto deu pra procurar
                While .Execute = True
                    objWord.Selection.Select()
                    System.Windows.Forms.Clipboard.SetDataObject(Substituir)
                    objWord.Selection.Paste()
                End While
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the payment panel only when the receivables grid has rows. It shows the current row's
    ''' cells 1 and 2 and resets the totals to zero. It then adds cell 4 of each ticked row into
    ''' txtValDoc and cell 6 into Label28.
    ''' </summary>
    Private Sub btnPgtoPar_Click(sender As System.Object, e As System.EventArgs) Handles btnPgtoPar.Click
        If dgvContasR.RowCount > 0 Then
            GroupBox3.Visible = True
            txtValDoc.Visible = True
            txtValRec.Visible = True
            dtpRecebido.Visible = True
            btnConfirma.Visible = True
            btnCancelar.Visible = True

            ' Labels 26 and 27 come from the current row even when that row is not ticked; the
            ' totals below come only from ticked rows.
            Label26.Text = dgvContasR.CurrentRow.Cells(1).Value
            Label27.Text = dgvContasR.CurrentRow.Cells(2).Value
            Label28.Text = 0.0
            txtValDoc.Text = 0
            txtValRec.Text = 0.0
            txtValRec.Focus()
            lblMarcados.Text = 0
            For wdados = 0 To dgvContasR.RowCount - 1

                If dgvContasR.Rows.Item(wdados).Cells.Item(0).Value = True Then
                    ' lblMarcados was set to 0 before the loop, so it ends as the number of ticked rows.
                    lblMarcados.Text = lblMarcados.Text + 1

                    ' VB's + turns the text into a number before adding, e.g. "0" + 100 gives 100,
                    ' then "100" + 50 gives 150, so the box ends with the sum rather than joined
                    ' text.
                    txtValDoc.Text = txtValDoc.Text + dgvContasR.Rows.Item(wdados).Cells.Item(4).Value

                    Label28.Text = Label28.Text + dgvContasR.Rows.Item(wdados).Cells.Item(6).Value
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unticks every receivable so a later btnPgtoPar starts from an empty selection, then hides
    ''' the panel; the controls inside it stay set to visible and reappear with GroupBox3.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        For Each wlinha As DataGridViewRow In dgvContasR.Rows
            wlinha.Cells.Item(0).Value = False
        Next
        lblMarcados.Text = 0
        GroupBox3.Visible = False
    End Sub

End Class
