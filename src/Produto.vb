''' <summary>
''' Maintains product records on a Windows form. A searchable list (dgv) feeds a detail panel, and
''' dgv2 and dgv3 list rows for the selected product between the dtpInicio and dtpFinal dates, with
''' column totals in lblEntra and lblSaida. ClnProduto and ClnGrupos return DataSets for the grids
''' and SqlDataReaders for the single product and group lookups. Novo, Alterar and Duplicar unlock
''' the fields and set V_TipoGravacao; Gravar validates, turns comma decimals into dots, inserts or
''' updates, then locks the fields again, while Cancelar locks them without saving. Editing needs an
''' access level above 3, and levels below 3 get a restricted list with cost and margin hidden.
''' Every detail load starts from dgv's CurrentRow, so a change to the list's selection decides
''' which product the fields and side grids show.
''' </summary>
Public Class Produto

    ''' <summary>
    ''' Save mode read by btnGravar_Click: Novo and Duplicar set 1, which inserts through
    ''' ClnProduto.Gravar, and Alterar sets 2, which updates through ClnProduto.Alterar. Any value
    ''' other than 1, including the initial 0, takes the update branch.
    ''' </summary>
    Private V_TipoGravacao As Integer
    ''' <summary>
    ''' Group code of the product last read into the fields; the detail loads pass it to
    ''' ClnGrupos.PesqGrupo so cmbGrupo can show "code   name" instead of the bare code.
    ''' </summary>
    Private wgru As String
    ''' <summary>
    ''' Row index shared by every loop that totals dgv2 and dgv3; each loop resets it to 0 first, so
    ''' no value carries from one handler to another.
    ''' </summary>
    Private wDados As Integer = 0


    ''' <summary>
    ''' Fills the main list from the search text in txtNome, then sets widths, formats and
    ''' alignment. Named columns are looked up by name, but columns 4 to 8 are aligned by position,
    ''' so those indices depend on the column order each query returns. Any exception, such as a
    ''' missing column name, is discarded and leaves the grid partly formatted.
    ''' </summary>
    Private Sub CarregaGrid()

        Dim objProduto As New ClnProduto
        Try

            ' Val reads the leading number of the access text, so an empty or non-numeric value
            ' counts as 0 and takes the restricted list whatever cmbPesquisa says. Level exactly 3
            ' gets the full search here but still cannot edit, because the edit buttons require
            ' more than 3.
            If Val(Login.wAcesso) < 3 Then
                dgv.DataSource = objProduto.ListaRestrita(txtNome.Text).Tables(0)
            Else
                ' "Descricao" and "CodBarras" pick their own queries; any other text in
                ' cmbPesquisa falls through to ListaRef.
                If cmbPesquisa.Text = "Descricao" Then
                    dgv.DataSource = objProduto.Lista(txtNome.Text).Tables(0)
                ElseIf cmbPesquisa.Text = "CodBarras" Then
                    dgv.DataSource = objProduto.ListaBarras(txtNome.Text).Tables(0)
                Else
                    dgv.DataSource = objProduto.ListaRef(txtNome.Text).Tables(0)
                End If

            End If

            dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
            dgv.Columns("codigo").Width = 40
            dgv.Columns("Grupo").Width = 80
            dgv.Columns("referencia").Width = 70
            dgv.Columns("descricao").Width = 230
            dgv.Columns("Und").Width = 30
            dgv.Columns("qtd").Width = 50
            ' C2 shows currency with two decimals in the current culture; Margem uses F2, a plain
            ' number with two decimals.
            dgv.Columns("Custo").DefaultCellStyle.Format = "C2"
            dgv.Columns("Custo").Width = 70
            dgv.Columns("venda").DefaultCellStyle.Format = "C2"
            dgv.Columns("venda").Width = 70
            dgv.Columns("Margem").DefaultCellStyle.Format = "F2"
            dgv.Columns("Margem").Width = 50
            dgv.Columns("estatus").Width = 20

            With dgv.Columns(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With dgv.Columns(5)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgv.Columns(6)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgv.Columns(7)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgv.Columns(8)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With


        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Lists rows for the product in dgv's current row between the two pickers' dates. The code and
    ''' both dates are set on objProduto before ListaComProd is called with an empty string. With no
    ''' current row, CurrentRow is Nothing, the exception is discarded and dgv2 keeps its previous
    ''' rows.
    ''' </summary>
    Private Sub CarregaGrid2()

        Dim objProduto As New ClnProduto
        Try
            With objProduto
                .Codigo = dgv.CurrentRow.Cells(0).Value
                ' The dates travel as the pickers' display text, so their form follows each
                ' picker's Format setting and the current culture.
                .DataInic = dtpInicio.Text
                .Datafinal = dtpFinal.Text
            End With


            dgv2.DataSource = objProduto.ListaComProd("").Tables(0)
            dgv2.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            dgv2.Columns("Pedido").Width = 50
            dgv2.Columns("Data").Width = 70
            dgv2.Columns("qtd").Width = 60
            dgv2.Columns("observacao").Width = 180

            With dgv2.Columns(1)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With dgv2.Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With


        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Same setup as CarregaGrid2, except that the query is chosen by how far back dtpInicio lies.
    ''' </summary>
    Private Sub CarregaGrid3()

        Dim objProduto As New ClnProduto
        Try
            With objProduto
                .Codigo = dgv.CurrentRow.Cells(0).Value
                .DataInic = dtpInicio.Text
                .Datafinal = dtpFinal.Text
            End With

            ' The cutoff is now minus 60 days, time of day included: a start exactly 60 days back
            ' at an earlier hour than now falls before the cutoff and uses ListaVenProd, while the
            ' same day at a later hour uses ListaVenProdvw.
            If dtpInicio.Value >= DateTime.Now.AddDays(-60) Then
                dgv3.DataSource = objProduto.ListaVenProdvw("").Tables(0)
            Else
                dgv3.DataSource = objProduto.ListaVenProd("").Tables(0)
            End If

            dgv3.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue
            dgv3.Columns("Pedido").Width = 50
            dgv3.Columns("Data").Width = 70
            dgv3.Columns("qtd").Width = 60
            dgv3.Columns("observacao").Width = 180

            With dgv3.Columns(1)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
            With dgv3.Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

        Catch ex As Exception
        End Try


    End Sub


    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the product shown in txtCodigo after a Yes/No confirmation, for access levels above
    ''' 3 only; lower levels get no response at all. On success it writes an occurrence with the
    ''' login form's user name through ClnLogin and disables Excluir until a later detail load, save
    ''' or cancel turns it back on.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        If Val(Login.wAcesso) > 3 Then
            Dim V_Codigo As String
            Dim Resposta As Int32
            Try
                ' The code is read once before the dialog and used for both the delete and the
                ' success message.
                V_Codigo = txtCodigo.Text
                Resposta = MessageBox.Show("Deseja excluir o registro? " & txtCodigo.Text, txtReferencia.Text, MessageBoxButtons.YesNo)
                If Resposta = DialogResult.Yes Then
                    Dim objProduto As New ClnProduto

                    objProduto.Excluir(V_Codigo)
                    MessageBox.Show("Registro excluído com sucesso", V_Codigo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim objclnLogin As New ClnLogin

                    With objclnLogin
                        .Usuario = Login.UsernameTextBox.Text
                        .Ocorrencia = "Produto Código.: " & txtCodigo.Text & " foi Excluido"
                    End With

                    objclnLogin.GravOcorrencia()
                    btnExcluir.Enabled = False
                Else
                    btnExcluir.Enabled = True
                End If
                ' All three grids reload whether or not the delete went ahead; the detail fields
                ' are not cleared, so they still show the deleted product's values.
                CarregaGrid()
                CarregaGrid2()
                CarregaGrid3()

            Catch ex As Exception
                ' A failure in the delete or the occurrence log ends here with one generic
                ' message; the grid reloads discard their own errors.
                MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Starts an insert for levels above 3. The list is locked so the selection cannot change
    ''' during the edit, the fields are cleared or zeroed, every combo goes back to its first item
    ''' and focus goes to the barcode. txtCodigo keeps the previous product's code on screen; Gravar
    ''' replaces it with 0 because this sets mode 1.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click


        If Val(Login.wAcesso) > 3 Then
            dgv.Enabled = False
            V_TipoGravacao = 1

            btnAlterar.Enabled = False
            btnNovo.Enabled = False
            btnExcluir.Enabled = False
            btnGravar.Enabled = True
            btnDuplicar.Enabled = False
            txtCod_Aux.Text = ""
            txtReferencia.Clear()
            txtDescricao.Clear()

            ' Numbers assigned to Text become their string form, so these fields show "0".
            txtMax.Text = 0
            txtLocacao.Text = 0
            txtMin.Text = 0
            txtIcm.Text = 0
            txtIss.Text = 0

            txtQtd.Text = 0
            txtCusto.Text = 0
            txtVenda.Text = 0
            txtAtacado.Text = 0
            txtMargem.Text = 0
            ' New products start with 5101 in txtCFOP; Gravar sends whatever text the field holds
            ' at save time.
            txtCFOP.Text = "5101"
            txtCampo3.Text = 0
            txtObservacao.Clear()
            txtCodiBar.Clear()
            txtCAProd.Clear()

            ' Each of these combos must hold at least one item, or setting SelectedIndex to 0
            ' throws, and this handler has no Try.
            cmbCalFator.SelectedIndex = 0
            cmbEstatus.SelectedIndex = 0
            cmbGrupo.SelectedIndex = 0
            cmbUnidade.SelectedIndex = 0
            cmbEstNeg.SelectedIndex = 0

            txtReferencia.Enabled = True
            cmbEstNeg.Enabled = True
            txtDescricao.Enabled = True
            txtMax.Enabled = True
            txtMin.Enabled = True
            txtIcm.Enabled = True
            txtIss.Enabled = True
            txtMargem.Enabled = True
            txtCFOP.Enabled = True
            txtCusto.Enabled = True
            txtVenda.Enabled = True
            txtAtacado.Enabled = True
            txtObservacao.Enabled = True
            txtCodiBar.Enabled = True
            txtQtd.Enabled = True
            txtLocacao.Enabled = True
            cmbGrupo.Enabled = True
            cmbUnidade.Enabled = True
            cmbEstatus.Enabled = True
            cmbCalFator.Enabled = True
            txtCampo3.Enabled = True
            cmbTipProd.Enabled = True
            txtNcm.Enabled = True
            txtCAProd.Enabled = True
            txtCodiBar.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Runs each time the form becomes the active window, so the lists pick up changes made
    ''' elsewhere; the detail fields and the totals in lblEntra and lblSaida are not refreshed here.
    ''' </summary>
    Private Sub Produto_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CarregaGrid()
        CarregaGrid2()
        CarregaGrid3()
    End Sub

    ''' <summary>
    ''' Order matters here: groups must be in cmbGrupo before SelectedIndex is set, the grids must
    ''' be bound before their totals are summed, and the main grid must have a current row before
    ''' the detail read uses it.
    ''' </summary>
    Private Sub Produto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Below level 3 the cost and margin fields are only hidden; the detail read still fills
        ' them.
        If Val(Login.wAcesso) < 3 Then
            txtCusto.Visible = False
            txtMargem.Visible = False
        Else
            txtCusto.Visible = True
            txtMargem.Visible = True
        End If


        cmbTipProd.SelectedIndex = 0
        cmbEstNeg.SelectedIndex = 0

        ' Carrega Grupos
        Dim objGrupos As New ClnGrupos
        ' Each group row becomes one cmbGrupo item of code, three spaces and name, the same text
        ' the detail lookups build, so a loaded product's group matches an existing item.
        Dim dr As SqlClient.SqlDataReader
        dr = objGrupos.ListarGrupo("")

        cmbGrupo.Items.Clear()
        Do While dr.Read = True
            cmbGrupo.Items.Add(dr("cod_gru") & "   " & dr("grupo"))
        Loop
        dr.Close()

        ' Needs at least one group row; with no groups this throws, outside any Try.
        cmbGrupo.SelectedIndex = 0
        cmbPesquisa.SelectedIndex = 0


        CarregaGrid()

        CarregaGrid2()

        CarregaGrid3()



        ' Sums the third column (index 2) of every dgv2 row into lblEntra: values 3 and 5 give 8,
        ' and with no rows the label stays at 0.
        wDados = 0
        lblEntra.Text = 0
        Do While wDados <= dgv2.RowCount() - 1
            lblEntra.Text += dgv2.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        ' Same total for dgv3 into lblSaida.
        wDados = 0
        lblSaida.Text = 0
        Do While wDados <= dgv3.RowCount() - 1
            lblSaida.Text += dgv3.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop


        ' Reads the product of dgv's current row into the fields. The same block appears in
        ' dgv_Click and txtNome_TextChanged, so a change to the field mapping has to be made in
        ' all three places.
        Dim V_Codigo As String
        Dim V_tprod As String
        Dim v_estneg As String
        Dim V_Calc As String
        Dim V_Estatus As String
        picFoto.Visible = False

        Try
            ' With an empty list there is no current row and this throws; the Catch skips the
            ' whole read, and Excluir, Alterar and Novo stay as they were.
            V_Codigo = dgv.CurrentRow.Cells(0).Value
            Dim Ds As SqlClient.SqlDataReader
            Dim objProduto As New ClnProduto
            Ds = objProduto.PesqProd(V_Codigo)
            ' Each column is assigned by late binding, so a DBNull value throws; the discarded
            ' exception stops the mapping at that column and later fields keep the previous
            ' product's values.
            If Ds.Read Then
                txtCodigo.Text = Ds("codigo")
                txtCodiBar.Text = Ds("codbarras")
                txtDescricao.Text = Ds("descricao")
                txtNcm.Text = Ds("cod_ncm")
                txtObservacao.Text = Ds("observacao")
                txtReferencia.Text = Ds("referencia")
                txtObservacao.Text = Ds("observacao")
                txtQtd.Text = Ds("qtd")
                ' The raw group code is kept for the PesqGrupo lookup after this block.
                wgru = Ds("cod_gru")
                txtLocacao.Text = Ds("locacao")
                txtMin.Text = Ds("qtdminima")
                txtMax.Text = Ds("qtdmaxima")
                txtMargem.Text = Ds("margem")
                txtCFOP.Text = Ds("cfop")
                txtIss.Text = Ds("iss")
                txtIcm.Text = Ds("icm")
                txtCusto.Text = Ds("custo")
                txtVenda.Text = Ds("venda")
                txtAtacado.Text = Ds("atacado")
                ' The combo gets the bare code first; the PesqGrupo lookup below replaces it with
                ' the "code   name" text when the group is found.
                cmbGrupo.Text = Ds("cod_gru")
                cmbUnidade.Text = Ds("unidade")
                txtCampo3.Text = Ds("campo3")
                txtCod_Aux.Text = Ds("cod_aux")
                txtCAProd.Text = Ds("CAProd")
                ' Stored as one letter: "N" shows Nacional and any other value shows Importado,
                ' matching the first letter that Gravar saves.
                V_tprod = Ds("tproduto")

                If V_tprod = "N" Then
                    cmbTipProd.Text = "Nacional"
                Else
                    cmbTipProd.Text = "Importado"
                End If

                ' The calculation code "0" to "6" selects the matching cmbCalFator text, whose
                ' first character Gravar sends back; any other value leaves the combo's text
                ' unchanged.
                V_Calc = Ds("formacalculo")
                v_estneg = Ds("estoqueneg")

                If v_estneg = "S" Then
                    cmbEstNeg.Text = "Sim"
                Else
                    cmbEstNeg.Text = "Não"
                End If

                If V_Calc = "0" Then
                    cmbCalFator.Text = "0 - Não Calcular"
                ElseIf V_Calc = "1" Then
                    cmbCalFator.Text = "1 - Calculo Simples (F1 * F2)"
                ElseIf V_Calc = "2" Then
                    cmbCalFator.Text = "2 - Calculo Laje Piso (Rnd(F2 * 0,38)  *  0,40) * F1)"
                ElseIf V_Calc = "3" Then
                    cmbCalFator.Text = "3 - Calculo Laje Forro  (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "4" Then
                    cmbCalFator.Text = "4 - Calculo Laje Isopor (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "5" Then
                    cmbCalFator.Text = "5 - Calculo Forro PVC Rnd((F2 * 0,20)   * F1)"
                ElseIf V_Calc = "6" Then
                    ' Option 6 locks txtCampo3, and none of the other options unlock it here, so
                    ' it stays locked until Novo, Alterar or Duplicar unlocks it.
                    txtCampo3.Enabled = False
                    cmbCalFator.Text = "6 - Calculo de Piso (Qtd / F1)"
                End If


                ' "A" shows Ativo and any other value shows Inativo; Gravar saves the first letter
                ' of the chosen text.
                V_Estatus = Ds("estatus")
                If V_Estatus = "A" Then
                    cmbEstatus.Text = "Ativo"
                Else
                    cmbEstatus.Text = "Inativo"
                End If

                ' Foto
                Dim V_foto1 As String
                ' The photo is looked up in the Foto folder under the program's startup path: code
                ' 42 gives Foto\42.jpg. Failing that, Foto\Deposito.jpg is shown, and with neither
                ' file picFoto stays hidden from the line that began this section.
                V_foto1 = Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg"
                If IO.File.Exists(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                ElseIf IO.File.Exists(Application.StartupPath & "\Foto\Deposito.jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\Deposito.jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                End If

            Else
                ' A code not found clears the text fields and zeroes the quantities, while combos
                ' and price fields keep the previous product's values.
                txtCodigo.Clear()
                txtDescricao.Clear()
                txtObservacao.Clear()
                txtReferencia.Clear()
                txtObservacao.Clear()
                txtQtd.Text = 0
                txtMin.Text = 0
                txtMax.Text = 0
            End If
            Ds.Close()

            ' Reached whenever the lookup ran without an exception, whether or not the product was
            ' found.
            btnExcluir.Enabled = True
            btnAlterar.Enabled = True
            btnNovo.Enabled = True

        Catch ex As Exception
        End Try

        ' Runs even when the detail read failed, using whatever wgru held from the last successful
        ' read.
        Dim Dsg As SqlClient.SqlDataReader
        Try
            Dim objGr As New ClnGrupos
            Dsg = objGr.PesqGrupo(wgru)

            If Dsg.Read Then
                cmbGrupo.Text = Dsg("cod_gru") & "   " & Dsg("grupo")
            End If
            Dsg.Close()
        Catch ex As Exception

        End Try

        ' Focus goes to the search box so typing starts a new filter straight away.
        txtNome.Focus()

        ' With no product read, cmbTipProd starts at Nacional.
        If txtCodigo.Text = "" Then cmbTipProd.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Saves the fields. A description and an NCM of at least 8 characters are required; a failed
    ''' check shows a message and leaves the mode and the unlocked fields as they are for
    ''' correction.
    ''' </summary>
    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click

        ' Insert mode sends code 0 and shows the new code after the save. Novo and Duplicar both set
        ' mode 1, so a duplicate goes through Gravar rather than overwriting the product it was
        ' copied from.
        If V_TipoGravacao = 1 Then
            ' This runs before validation, so in insert mode txtCodigo shows 0 even when the save
            ' is refused.
            txtCodigo.Text = 0
        End If

        If txtDescricao.Text = "" Then
            MessageBox.Show("Digite um Descrição do Produto")
            txtDescricao.Focus()
        ElseIf txtNcm.Text.Length < 8 Then
            MessageBox.Show("Código incorreto", "Código obrigatório NCM")
            txtNcm.Focus()
        Else
            ' Commas become dots in the numeric fields before the values are copied to ClnProduto,
            ' so "12,50" is sent as "12.50"; the fields show the dots until the partial switch
            ' back after the save.
            txtAtacado.Text = Replace(txtAtacado.Text, ",", ".")
            txtVenda.Text = Replace(txtVenda.Text, ",", ".")
            txtIcm.Text = Replace(txtIcm.Text, ",", ".")
            txtIss.Text = Replace(txtIss.Text, ",", ".")
            txtCusto.Text = Replace(txtCusto.Text, ",", ".")
            txtMargem.Text = Replace(txtMargem.Text, ",", ".")
            txtCampo3.Text = Replace(txtCampo3.Text, ",", ".")
            txtMin.Text = Replace(txtMin.Text, ",", ".")
            txtMax.Text = Replace(txtMax.Text, ",", ".")
            txtQtd.Text = Replace(txtQtd.Text, ",", ".")
            txtLocacao.Text = Replace(txtLocacao.Text, ",", ".")

            ' lblIndice is converted the same way and sent as indncm.
            lblIndice.Text = Replace(lblIndice.Text, ",", ".")


            Dim objProduto As New ClnProduto
            With objProduto
                .Descricao = Trim(txtDescricao.Text)
                ' Takes the first two characters of the group item: "12   Name" gives "12", and a
                ' one-character code survives through Trim, but a code of three or more characters
                ' is cut to its first two. The text must have at least two characters or Substring
                ' throws.
                .codigogru = Trim(cmbGrupo.Text.Substring(0, 2))
                ' Mid takes up to three characters, so shorter unit text passes whole where
                ' Substring would throw.
                .Unidade = Trim(Mid(cmbUnidade.Text, 1, 3))
                .Codigo = Trim(txtCodigo.Text)
                .CodigoBar = Trim(txtCodiBar.Text)
                ' "Ativo" gives "A" and "Inativo" gives "I", the same letters the detail read maps
                ' back.
                .estatus = Trim(Mid(cmbEstatus.Text, 1, 1))
                .Observacao = Trim(txtObservacao.Text)
                .Custo = Trim(txtCusto.Text)
                .Venda = Trim(txtVenda.Text)
                .Atacado = Trim(txtAtacado.Text)
                .Icm = Trim(txtIcm.Text)
                .Iss = Trim(txtIss.Text)
                .Ipi = 0
                .Oim = 0
                .Margem = Trim(txtMargem.Text)
                .MargemVenda = 0
                .Locacao = txtLocacao.Text
                .Qtd = txtQtd.Text
                .Qtdmaxima = txtMax.Text
                .Qtdminima = txtMin.Text
                .referencia = Trim(txtReferencia.Text)
                .Cadastro = DateTime.Now.Date()
                .Campo1 = 0
                .Campo2 = 0
                .Campo3 = Trim(txtCampo3.Text)
                ' The first character of the chosen option, "0" to "6", the same code the detail
                ' read turns back into text.
                .FormaCalculo = Trim(Mid(cmbCalFator.Text, 1, 1))
                .Cod_Aux = Trim(txtCod_Aux.Text)

                ' Substring(0, 1) needs non-empty text: "Nacional" gives "N" and "Importado" gives
                ' "I".
                .TProduto = cmbTipProd.Text.Substring(0, 1)

                .cod_ncm = txtNcm.Text
                .indncm = lblIndice.Text

                .CAProd = txtCAProd.Text

                ' "Sim" gives "S" and "Não" gives "N"; the detail read shows Sim only for "S".
                .EstoqueNeg = cmbEstNeg.Text.Substring(0, 1)

                .CFOP = txtCFOP.Text

            End With

            ' A failed save is shown, and the fields stay open for editing.
            Dim V_Falhou As Boolean = False
            ' After an insert the field shows whatever objProduto.Codigo holds once Gravar
            ' returns, in place of the 0 sent.
            If V_TipoGravacao = 1 Then
                Try
                    objProduto.Gravar()
                    txtCodigo.Text = objProduto.Codigo
                Catch ex As Exception
                    MessageBox.Show("Não foi possível gravar o produto: " & ex.Message)
                    V_Falhou = True
                End Try
            Else
                Try
                    objProduto.Alterar()
                Catch ex As Exception
                    MessageBox.Show("Não foi possível gravar o produto: " & ex.Message)
                    V_Falhou = True
                End Try
            End If

            ' Six fields switch back to comma display. This runs before the failure check, so
            ' these fields show commas again even after a failed save.
            txtVenda.Text = Replace(txtVenda.Text, ".", ",")
            txtIcm.Text = Replace(txtIcm.Text, ".", ",")
            txtIss.Text = Replace(txtIss.Text, ".", ",")
            txtCusto.Text = Replace(txtCusto.Text, ".", ",")
            txtMargem.Text = Replace(txtMargem.Text, ".", ",")
            txtMin.Text = Replace(txtMin.Text, ".", ",")
            ' On failure the fields stay unlocked and the mode unchanged, so pressing Gravar again
            ' retries the same insert or update.
            If V_Falhou Then Exit Sub

            ' Returns the form to browse mode and reloads all grids so the saved values appear in
            ' the lists.
            dgv.Enabled = True
            txtDescricao.Enabled = False
            txtCodiBar.Enabled = False
            txtMax.Enabled = False
            txtMin.Enabled = False
            txtQtd.Enabled = False
            txtLocacao.Enabled = False
            txtReferencia.Enabled = False
            txtObservacao.Enabled = False
            cmbGrupo.Enabled = False
            cmbEstatus.Enabled = False
            cmbUnidade.Enabled = False
            cmbCalFator.Enabled = False
            txtIcm.Enabled = False
            txtIss.Enabled = False
            txtMargem.Enabled = False
            txtCFOP.Enabled = False
            txtCusto.Enabled = False
            txtVenda.Enabled = False
            txtAtacado.Enabled = False
            cmbEstNeg.Enabled = False
            txtCampo3.Enabled = False
            txtCod_Aux.Enabled = False
            txtCAProd.Enabled = False
            cmbTipProd.Enabled = False
            txtNcm.Enabled = False
            btnGravar.Enabled = False
            btnNovo.Enabled = True
            btnExcluir.Enabled = True
            btnAlterar.Enabled = True
            btnDuplicar.Enabled = True

            CarregaGrid()
            CarregaGrid2()
            CarregaGrid3()
        End If


    End Sub

    ''' <summary>
    ''' Reads the clicked row's product, reloads only dgv2 and dgv3 with their totals, and leaves
    ''' the main list unbound again so the selection stays where it was.
    ''' </summary>
    Private Sub dgv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgv.Click

        picFoto.Visible = False

        Dim V_Codigo As String
        Try
            V_Codigo = dgv.CurrentRow.Cells(0).Value
            Dim Ds As SqlClient.SqlDataReader
            Dim objProduto As New ClnProduto
            Ds = objProduto.PesqProd(V_Codigo)
            If Ds.Read Then
                txtCodigo.Text = Ds("codigo")
                txtCodiBar.Text = Ds("codbarras")
                txtDescricao.Text = Ds("descricao")
                txtNcm.Text = Ds("cod_ncm")
                txtObservacao.Text = Ds("observacao")
                txtReferencia.Text = Ds("referencia")
                txtObservacao.Text = Ds("observacao")
                txtQtd.Text = Ds("qtd")
                wgru = Ds("cod_gru")
                txtLocacao.Text = Ds("locacao")
                txtMin.Text = Ds("qtdminima")
                txtMax.Text = Ds("qtdmaxima")
                txtMargem.Text = Ds("margem")
                txtCFOP.Text = Ds("cfop")
                txtIss.Text = Ds("iss")
                txtIcm.Text = Ds("icm")
                txtCusto.Text = Ds("custo")
                txtVenda.Text = Ds("venda")
                txtAtacado.Text = Ds("atacado")
                cmbGrupo.Text = Ds("cod_gru")
                cmbUnidade.Text = Ds("unidade")
                txtCampo3.Text = Ds("campo3")
                txtCod_Aux.Text = Ds("cod_aux")
                txtCAProd.Text = Ds("caprod")

                Dim V_Calc As String
                Dim v_tprod, v_estneg As String

                v_tprod = Ds("tproduto")

                If v_tprod = "N" Then
                    cmbTipProd.Text = "Nacional"
                Else
                    cmbTipProd.Text = "Importado"
                End If

                V_Calc = Ds("formacalculo")

                v_estneg = Ds("estoqueneg")

                If v_estneg = "S" Then
                    cmbEstNeg.Text = "Sim"
                Else
                    cmbEstNeg.Text = "Não"
                End If


                If V_Calc = "0" Then
                    cmbCalFator.Text = "0 - Não Calcular"
                ElseIf V_Calc = "1" Then
                    cmbCalFator.Text = "1 - Calculo Simples (F1 * F2)"
                ElseIf V_Calc = "2" Then
                    cmbCalFator.Text = "2 - Calculo Laje Piso (Rnd(F2 * 0,38)  *  0,40) * F1)"
                ElseIf V_Calc = "3" Then
                    cmbCalFator.Text = "3 - Calculo Laje Forro  (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "4" Then
                    cmbCalFator.Text = "4 - Calculo Laje Isopor (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "5" Then
                    cmbCalFator.Text = "5 - Calculo Forro PVC Rnd((F2 * 0,20)   * F1)"
                ElseIf V_Calc = "6" Then
                    txtCampo3.Enabled = False
                    cmbCalFator.Text = "6 - Calculo de Piso (Qtd / F1)"
                End If


                Dim V_Estatus As String
                V_Estatus = Ds("estatus")
                If V_Estatus = "A" Then
                    cmbEstatus.Text = "Ativo"
                Else
                    cmbEstatus.Text = "Inativo"
                End If

                ' Foto
                Dim V_foto1 As String
                V_foto1 = Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg"
                If IO.File.Exists(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                ElseIf IO.File.Exists(Application.StartupPath & "\Foto\Deposito.jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\Deposito.jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                End If

            Else
                txtCodigo.Clear()
                txtDescricao.Clear()
                txtObservacao.Clear()
                txtReferencia.Clear()
                txtObservacao.Clear()
                txtQtd.Text = 0
                txtMin.Text = 0
                txtMax.Text = 0
            End If
            Ds.Close()

            btnExcluir.Enabled = True
            btnAlterar.Enabled = True
            btnNovo.Enabled = True

        Catch ex As Exception
        End Try


        Dim Dsg As SqlClient.SqlDataReader
        Try
            Dim objGr As New ClnGrupos
            Dsg = objGr.PesqGrupo(wgru)

            If Dsg.Read Then
                cmbGrupo.Text = Dsg("cod_gru") & "   " & Dsg("grupo")
            End If
            Dsg.Close()
        Catch ex As Exception

        End Try

        CarregaGrid2()
        CarregaGrid3()

        wDados = 0
        lblEntra.Text = 0
        Do While wDados <= dgv2.RowCount() - 1
            lblEntra.Text += dgv2.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        wDados = 0
        lblSaida.Text = 0
        Do While wDados <= dgv3.RowCount() - 1
            lblSaida.Text += dgv3.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

    End Sub

    ''' <summary>
    ''' Each keystroke in the search box reruns the list query, the side grids and the totals, then
    ''' the detail read for whichever row becomes current. An empty result leaves no current row,
    ''' and the detail read is skipped by its Catch.
    ''' </summary>
    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        CarregaGrid()
        CarregaGrid2()
        CarregaGrid3()

        wDados = 0
        lblEntra.Text = 0
        Do While wDados <= dgv2.RowCount() - 1
            lblEntra.Text += dgv2.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        wDados = 0
        lblSaida.Text = 0
        Do While wDados <= dgv3.RowCount() - 1
            lblSaida.Text += dgv3.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        Dim V_Codigo As String
        picFoto.Visible = False

        Try
            V_Codigo = dgv.CurrentRow.Cells(0).Value
            Dim Ds As SqlClient.SqlDataReader
            Dim objProduto As New ClnProduto
            Ds = objProduto.PesqProd(V_Codigo)
            If Ds.Read Then
                txtCodigo.Text = Ds("codigo")
                txtCodiBar.Text = Ds("codbarras")
                txtDescricao.Text = Ds("descricao")
                txtNcm.Text = Ds("cod_ncm")
                txtObservacao.Text = Ds("observacao")
                txtReferencia.Text = Ds("referencia")
                txtObservacao.Text = Ds("observacao")
                txtQtd.Text = Ds("qtd")
                wgru = Ds("cod_gru")
                txtLocacao.Text = Ds("locacao")
                txtMin.Text = Ds("qtdminima")
                txtMax.Text = Ds("qtdmaxima")
                txtMargem.Text = Ds("margem")
                txtCFOP.Text = Ds("cfop")
                txtIss.Text = Ds("iss")
                txtIcm.Text = Ds("icm")
                txtCusto.Text = Ds("custo")
                txtAtacado.Text = Ds("atacado")
                txtVenda.Text = Ds("venda")
                cmbGrupo.Text = Ds("cod_gru")
                cmbUnidade.Text = Ds("unidade")
                txtCampo3.Text = Ds("campo3")
                txtCod_Aux.Text = Ds("cod_aux")
                txtCAProd.Text = Ds("caprod")

                Dim V_Calc As String
                Dim v_tprod, v_estneg As String

                v_tprod = Ds("tproduto")

                If v_tprod = "N" Then
                    cmbTipProd.Text = "Nacional"
                Else
                    cmbTipProd.Text = "Importado"
                End If

                V_Calc = Ds("formacalculo")

                v_estneg = Ds("estoqueneg")

                If v_estneg = "S" Then
                    cmbEstNeg.Text = "Sim"
                Else
                    cmbEstNeg.Text = "Não"
                End If


                If V_Calc = "0" Then
                    cmbCalFator.Text = "0 - Não Calcular"
                ElseIf V_Calc = "1" Then
                    cmbCalFator.Text = "1 - Calculo Simples (F1 * F2)"
                ElseIf V_Calc = "2" Then
                    cmbCalFator.Text = "2 - Calculo Laje Piso (Rnd(F2 * 0,38)  *  0,40) * F1)"
                ElseIf V_Calc = "3" Then
                    cmbCalFator.Text = "3 - Calculo Laje Forro  (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "4" Then
                    cmbCalFator.Text = "4 - Calculo Laje Isopor (Rnd(F2 * 0,42)  *  0,44) * F1)"
                ElseIf V_Calc = "5" Then
                    cmbCalFator.Text = "5 - Calculo Forro PVC Rnd((F2 * 0,20)   * F1)"
                ElseIf V_Calc = "6" Then
                    txtCampo3.Enabled = False
                    cmbCalFator.Text = "6 - Calculo de Piso (Qtd / F1)"
                End If


                Dim V_Estatus As String
                V_Estatus = Ds("estatus")
                If V_Estatus = "A" Then
                    cmbEstatus.Text = "Ativo"
                Else
                    cmbEstatus.Text = "Inativo"
                End If

                ' Foto
                Dim V_foto1 As String
                V_foto1 = Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg"
                If IO.File.Exists(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\" & Trim(txtCodigo.Text) & ".jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                ElseIf IO.File.Exists(Application.StartupPath & "\Foto\Deposito.jpg") Then
                    picFoto.Visible = True
                    picFoto.Image = Image.FromFile(Application.StartupPath & "\Foto\Deposito.jpg")
                    picFoto.SizeMode = PictureBoxSizeMode.StretchImage
                End If
            Else
                txtCodigo.Clear()
                txtDescricao.Clear()
                txtObservacao.Clear()
                txtReferencia.Clear()
                txtObservacao.Clear()
                txtQtd.Text = 0
                txtMin.Text = 0
                txtMax.Text = 0
            End If
            Ds.Close()

            btnExcluir.Enabled = True
            btnAlterar.Enabled = True
            btnNovo.Enabled = True

        Catch ex As Exception
        End Try


        Dim Dsg As SqlClient.SqlDataReader
        Try
            Dim objGr As New ClnGrupos
            Dsg = objGr.PesqGrupo(wgru)

            If Dsg.Read Then
                cmbGrupo.Text = Dsg("cod_gru") & "   " & Dsg("grupo")
            End If
            Dsg.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Numeric entry filter, repeated for the price, tax, quantity and location fields. Enter fills
    ''' an empty field with 0 and moves on by sending Tab. A dot becomes a comma, the decimal
    ''' separator these fields display. A second comma, or any key other than a digit, Backspace or
    ''' comma, is swallowed by blanking KeyChar.
    ''' </summary>
    Private Sub txtCusto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCusto.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtCusto.Text = "" Then
                txtCusto.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        ' InStr checks the whole text, not the selection: in "12,5" a further comma or dot is
        ' dropped even when the existing comma is selected and about to be replaced.
        If e.KeyChar = "," And (InStr(txtCusto.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtIcm.
    ''' </summary>
    Private Sub txtIcm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtIcm.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtIcm.Text = "" Then
                txtIcm.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtIcm.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtIss.
    ''' </summary>
    Private Sub txtIss_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtIss.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtIss.Text = "" Then
                txtIss.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtIss.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter for txtMargem; txtMargem_Validating then recomputes Venda from the value.
    ''' </summary>
    Private Sub txtMargem_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMargem.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtMargem.Text = "" Then
                txtMargem.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtMargem.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtVenda.
    ''' </summary>
    Private Sub txtVenda_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVenda.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtVenda.Text = "" Then
                txtVenda.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtVenda.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter for txtQtd, which only Novo and Duplicar unlock.
    ''' </summary>
    Private Sub txtQtd_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtd.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtQtd.Text = "" Then
                txtQtd.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtQtd.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtMax.
    ''' </summary>
    Private Sub txtMax_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMax.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtMax.Text = "" Then
                txtMax.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtMax.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtMin.
    ''' </summary>
    Private Sub txtMin_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMin.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtMin.Text = "" Then
                txtMin.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtMin.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Starts an update of the shown product for levels above 3. Unlike Novo and Duplicar, it
    ''' leaves txtQtd and txtLocacao locked, so an update sends their current values unchanged, and
    ''' unlike Novo it unlocks txtCod_Aux.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click

        If Val(Login.wAcesso) > 3 Then

            dgv.Enabled = False
            cmbEstNeg.Enabled = True
            btnDuplicar.Enabled = False
            btnAlterar.Enabled = False
            btnNovo.Enabled = False
            btnExcluir.Enabled = False
            btnGravar.Enabled = True
            txtReferencia.Enabled = True
            txtDescricao.Enabled = True
            txtMax.Enabled = True
            txtMin.Enabled = True
            txtIcm.Enabled = True
            txtIss.Enabled = True
            txtMargem.Enabled = True
            txtCFOP.Enabled = True
            txtCusto.Enabled = True
            txtVenda.Enabled = True
            txtAtacado.Enabled = True
            txtObservacao.Enabled = True
            txtCodiBar.Enabled = True
            cmbGrupo.Enabled = True
            cmbUnidade.Enabled = True
            cmbEstatus.Enabled = True
            cmbCalFator.Enabled = True
            txtCampo3.Enabled = True
            txtCod_Aux.Enabled = True
            cmbTipProd.Enabled = True
            txtNcm.Enabled = True
            txtCAProd.Enabled = True
            txtCodiBar.Focus()
            ' Mode 2 sends the save through ClnProduto.Alterar and keeps the code already in
            ' txtCodigo.
            V_TipoGravacao = 2
        End If

    End Sub

    ''' <summary>
    ''' An empty or negative margin becomes 0 and leaves Venda as it was. Otherwise Venda = Custo ×
    ''' (1 + Margem / 100): Custo 10 and Margem 25 give 12.5. CDbl reads the comma decimal through
    ''' the current culture; an empty or non-numeric txtCusto leaves Venda as it was.
    ''' </summary>
    Private Sub txtMargem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMargem.Validating

        If txtMargem.Text = "" Or Val(txtMargem.Text) < 0 Then
            txtMargem.Text = 0
        ElseIf IsNumeric(txtCusto.Text) Then
            txtVenda.Text = CDbl(txtCusto.Text) * (CDbl(txtMargem.Text) / 100 + 1)
        End If

    End Sub

    ''' <summary>
    ''' Locks the fields, enables the list again and restores the buttons as after a save. The field
    ''' values are not reloaded, so edits stay on screen until a row is clicked.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click


        cmbEstNeg.Enabled = False
        txtDescricao.Enabled = False
        txtCodiBar.Enabled = False
        txtMax.Enabled = False
        txtMin.Enabled = False
        txtQtd.Enabled = False
        txtLocacao.Enabled = False
        txtReferencia.Enabled = False
        txtObservacao.Enabled = False
        cmbGrupo.Enabled = False
        cmbEstatus.Enabled = False
        cmbUnidade.Enabled = False
        cmbCalFator.Enabled = False
        txtIcm.Enabled = False
        txtIss.Enabled = False
        txtMargem.Enabled = False
        txtCFOP.Enabled = False
        txtCusto.Enabled = False
        txtVenda.Enabled = False
        txtAtacado.Enabled = False
        txtCampo3.Enabled = False
        txtCod_Aux.Enabled = False
        cmbTipProd.Enabled = False
        txtNcm.Enabled = False
        txtCAProd.Enabled = False
        dgv.Enabled = True
        btnGravar.Enabled = False
        btnNovo.Enabled = True
        btnExcluir.Enabled = True
        btnAlterar.Enabled = True
        btnDuplicar.Enabled = True

    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress; on Enter an empty field gets 0.0, which shows as "0".
    ''' </summary>
    Private Sub txtLocacao_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocacao.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtLocacao.Text = "" Then
                txtLocacao.Text = 0.0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtLocacao.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the shown product into a new one for levels above 3: the fields keep their values and
    ''' unlock, txtQtd and txtLocacao included, and mode 1 makes Gravar send code 0.
    ''' </summary>
    Private Sub btnDuplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicar.Click


        If Val(Login.wAcesso) > 3 Then
            dgv.Enabled = False
            cmbEstNeg.Enabled = True
            btnAlterar.Enabled = False
            btnNovo.Enabled = False
            btnExcluir.Enabled = False
            btnGravar.Enabled = True
            btnDuplicar.Enabled = False

            txtReferencia.Enabled = True
            txtDescricao.Enabled = True
            txtMax.Enabled = True
            txtMin.Enabled = True
            txtIcm.Enabled = True
            txtIss.Enabled = True
            txtMargem.Enabled = True
            txtCFOP.Enabled = True
            txtCusto.Enabled = True
            txtVenda.Enabled = True
            txtAtacado.Enabled = True
            txtObservacao.Enabled = True
            txtCodiBar.Enabled = True
            txtQtd.Enabled = True
            txtLocacao.Enabled = True
            cmbGrupo.Enabled = True
            cmbUnidade.Enabled = True
            cmbEstatus.Enabled = True
            cmbCalFator.Enabled = True
            txtCampo3.Enabled = True
            txtCod_Aux.Enabled = True
            cmbTipProd.Enabled = True
            txtNcm.Enabled = True
            txtCAProd.Enabled = True
            txtCodiBar.Focus()

            ' The grids reload while dgv is disabled; the detail fields are not read again, so the
            ' values being copied stay on screen.
            CarregaGrid()
            CarregaGrid2()
            CarregaGrid3()

            V_TipoGravacao = 1
        End If

    End Sub

    ''' <summary>
    ''' Same filter as txtCusto_KeyPress, applied to txtAtacado.
    ''' </summary>
    Private Sub txtAtacado_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAtacado.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If txtAtacado.Text = "" Then
                txtAtacado.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If e.KeyChar = "," And (InStr(txtAtacado.Text, ",") <> 0) Then
            e.KeyChar = ""

        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> vbBack And e.KeyChar <> "," Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Changing the end date reloads dgv2 and dgv3 for the new range and recomputes both totals;
    ''' the main list does not depend on the dates.
    ''' </summary>
    Private Sub dtpFinal_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpFinal.ValueChanged
        CarregaGrid2()
        CarregaGrid3()
        wDados = 0
        lblEntra.Text = 0
        Do While wDados <= dgv2.RowCount() - 1
            lblEntra.Text += dgv2.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        wDados = 0
        lblSaida.Text = 0
        Do While wDados <= dgv3.RowCount() - 1
            lblSaida.Text += dgv3.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop
    End Sub

    ''' <summary>
    ''' Same as dtpFinal_ValueChanged.
    ''' </summary>
    Private Sub dtpInicio_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpInicio.ValueChanged
        CarregaGrid2()
        CarregaGrid3()

        wDados = 0
        lblEntra.Text = 0
        Do While wDados <= dgv2.RowCount() - 1
            lblEntra.Text += dgv2.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop

        wDados = 0
        lblSaida.Text = 0
        Do While wDados <= dgv3.RowCount() - 1
            lblSaida.Text += dgv3.Rows(wDados).Cells(2).Value
            wDados = wDados + 1
        Loop
    End Sub

    ''' <summary>
    ''' Enter moves to the next control by sending Tab and is marked handled so the combo does not
    ''' act on it.
    ''' </summary>
    Private Sub cmbEstNeg_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEstNeg.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on with Tab, which suits barcode readers that end each scan with Enter.
    ''' </summary>
    Private Sub txtCodiBar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodiBar.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub


    ''' <summary>
    ''' Enter acts as Tab here too; the NCM length is checked only when Gravar runs.
    ''' </summary>
    Private Sub txtNcm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNcm.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Enter acts as Tab for the auxiliary code field.
    ''' </summary>
    Private Sub txtCod_Aux_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCod_Aux.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' Enter acts as Tab for the description field.
    ''' </summary>
    Private Sub txtDescricao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescricao.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Enter acts as Tab for the reference field.
    ''' </summary>
    Private Sub txtReferencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReferencia.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Enter is handled before it reaches the text, so it moves focus and never adds a line break
    ''' to the observation.
    ''' </summary>
    Private Sub txtObservacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
End Class
