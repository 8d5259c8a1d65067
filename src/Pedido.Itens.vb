' Adds items to a sales order, lets the user pick a product from a grid, prints a non-fiscal
' receipt and changes the discount on an existing item. Pressing Enter in the observation box
' looks up the product in txtCodigo, saves a new order line through ClnVendas.GravarItem, reloads
' the grids and then rewrites the order header with the total shown in lblTotalNota. A key press
' in the product grid copies the row into the entry fields and uses the product's calculation form
' to choose which factor inputs appear and where focus goes next. The print handler draws the
' header, the dgvItens lines and the dgvPgto rows on a single page, stepping through rows with the
' shared index wdados. The discount button reads the stored line, asks for a new discount, updates
' the line and then writes an audit entry.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Pedido
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Confirms the pending item when Enter is pressed in the observation box. Whether or not a
    ''' product code was typed, the product and observation boxes are cleared and focus returns to
    ''' txtProduto.
    ''' </summary>
    Private Sub txtObservacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtObservacao.KeyPress
        ' Setting e.Handled stops the Enter character from reaching the text box.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            e.Handled = True
            ' With a blank code there is no lookup, save or header update, and only the reset at
            ' the end runs.
            If txtCodigo.Text <> "" Then
                Dim objeto1 As New ClnProduto
                Dim leitor1 As SqlDataReader = objeto1.PesqProd(txtCodigo.Text)
                If leitor1.Read Then
                    Dim wCodPro As String = leitor1("codigo")
                    ' wmin is a form-level field holding the product's minimum stock, used by the
                    ' stock warnings below.
                    wmin = leitor1("qtdminima")
                    Dim wqtd As String
                    ' The stock checked against the minimum is the sum of the qtd and locacao
                    ' columns.
                    wqtd = leitor1("qtd") + leitor1("locacao")
                    Dim wicm As String = leitor1("icm")
                    Dim wipi As String = leitor1("ipi")
                    Dim wiss As String = leitor1("iss")

                    wdesconto = wDescItem

                    ' Dots are stripped as thousands separators, so "1.234,50" becomes "1234,50";
                    ' the comma is turned into a dot further down.
                    Dim wValor As String = txtValPro.Text
                    wValor = Replace(wValor, ".", "")
                    Dim wTipoNota As String = "V"
                    Dim wTipoSaida As String = "F"


                    lblValUni.Text = wValor
                    Dim wdescricao As String = leitor1("descricao")
                    lblDescricao.Text = wdescricao

                    ' Val only reads a dot as the decimal point, so "2,5" would read as 2. After
                    ' this replace it reads as 2.5.
                    wqtd = Replace(wqtd, ",", ".")
                    wmin = Replace(wmin, ",", ".")
                    If Val(txtQtd.Text) >= Val(wmin) Then
                        wdesconto = 0
                    End If

                    ' Warns when stock is positive but at or below the minimum. For example, stock
                    ' 3 and minimum 5 warns, stock 6 does not, and stock 0 gives no message at
                    ' all.
                    If Val(wqtd) <= Val(wmin) And Val(wqtd) > 0 Then
                        MessageBox.Show("Produto com Estoque abaixo do Mínimo..", "* A t e n ç ã o *")
                    End If
                    ' Only negative stock triggers this message. Zero passes both checks silently.
                    If Val(wqtd) < 0 Then
                        MessageBox.Show("Produto com Estoque Zerado..", "* A t e n ç ã o *")
                    End If

                    ' Non-numeric quantity text becomes 0, so the save below is skipped for that
                    ' entry.
                    If Not IsNumeric(txtQtd.Text) Then
                        txtQtd.Text = 0
                    End If

                    ' Adding zero converts the text to a number under the current culture and
                    ' writes it back, which normalizes input such as "007" to "7" before the comma
                    ' is replaced.
                    txtQtd.Text = 0 + txtQtd.Text
                    txtQtd.Text = Replace(txtQtd.Text, ",", ".")
                    txtFator1.Text = Replace(txtFator1.Text, ",", ".")
                    txtFator2.Text = Replace(txtFator2.Text, ",", ".")

                    wdesconto = wDescItem

                    wdesconto = Replace(wdesconto, ",", ".")


                    ' lblValUni goes from display form to a dot-decimal string, e.g. "1.234,50" to
                    ' "1234.50", before being passed as ValorUni.
                    lblValUni.Text = Replace(lblValUni.Text, ".", "")
                    lblValUni.Text = Replace(lblValUni.Text, ",", ".")
                    ' Each tax rate from the product row is normalized the same way, e.g. "12,00"
                    ' becomes "12.00".
                    wicm = Replace(wicm, ".", "")
                    wicm = Replace(wicm, ",", ".")
                    wipi = Replace(wipi, ".", "")
                    wipi = Replace(wipi, ",", ".")
                    wiss = Replace(wiss, ".", "")
                    wiss = Replace(wiss, ",", ".")

                    ' The text is compared numerically, so "0" or "0.0" skips the save. The grids
                    ' and the order header are still refreshed below.
                    If txtQtd.Text <> 0 Then
                        Dim objeto As New ClnVendas
                        With objeto
                            .Estatus = " "
                            .NumPedido = Trim(txtPedido.Text)
                            .qtd_prod = txtQtd.Text
                            .qtd_entr = 0
                            .CodPro = txtCodigo.Text
                            .ValorUni = lblValUni.Text
                            .DescontoP = 0
                            .DescontoV = wdesconto
                            ' The delivery date is always sent as dd/MM/yyyy text, whatever the
                            ' system culture.
                            .DataEnt = Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy"))
                            .Observacao = txtObservacao.Text
                            .qtd_fator1 = txtFator1.Text
                            .qtd_fator2 = txtFator2.Text
                            .ICM = wicm
                            .Ipi = wipi
                            .Iss = wiss

                        End With
                        ' Persists the new line using the properties set above.
                        objeto.GravarItem()

                    End If

                    ' The header update below reads lblTotalNota only after these reloads have
                    ' run.
                    CarregaGrid()
                    CarregaGrid2()
                    btnFechar.Enabled = True
                    btnCancelar.Enabled = True
                    btnExcluir.Enabled = True


                    ' Converts the dot-decimal unit price back to display form. For example,
                    ' "1234.50" becomes 1234.5 and is formatted with "##,##0.00" using the current
                    ' culture's separators.
                    lblValUni.Text = Val(lblValUni.Text).ToString
                    lblValUni.Text = Format(Convert.ToDouble(lblValUni.Text), "##,##0.00")
                    Dim walttot As String = lblTotalNota.Text
                    ' The displayed total is normalized like the other values, e.g. "1.234,50"
                    ' becomes "1234.50".
                    walttot = Replace(walttot, ".", "")
                    walttot = Replace(walttot, ",", ".")
                    Dim wtipo As String = "D"

                    Dim objeto2 As New ClnVendas
                    With objeto2
                        .valor = walttot
                        .Nome = txtNome.Text
                        .Endereco = txtEndereco.Text
                        .Bairro = txtBairro.Text
                        .Cidade = txtCidade.Text
                        .Telefone = mskTelefone.Text
                        .NumPedido = txtPedido.Text  'chave
                        .Cpf_cnpj = mskCPF.Text
                        .EnderecoEnt = ""
                        .BairroEnt = ""
                        .CEP = mskCEP.Text
                        .CEPEnt = ""
                        .DataEnt = Trim(Format(dtpDatEntrega.Value, "dd/MM/yyyy"))
                        .Data = DtpData.Text
                        .Cond_Ped = "E"
                        .TipoPedido = "N"
                        .Observacao = txtObs.Text
                        .Disponivel = wtipo

                    End With
                    ' Rewrites the order header with the customer fields and total, keyed by
                    ' NumPedido. The delivery address fields are sent empty.
                    objeto2.Alterar()

                    ' Looks for a photo named after the trimmed product code in the Foto folder
                    ' under the startup path. If it is missing, Deposito.jpg is shown instead. If
                    ' neither file exists, the picture box keeps whatever it showed before.
                    If System.IO.File.Exists(Application.StartupPath & "\Foto\" & Trim(wCodPro) & ".jpg") Then
                        picFotPro.Visible = True
                        picFotPro.Image = Image.FromFile(Application.StartupPath & "\Foto\" & Trim(wCodPro) & ".jpg")
                        picFotPro.SizeMode = PictureBoxSizeMode.StretchImage
                    Else
                        If System.IO.File.Exists(Application.StartupPath & "\Foto\Deposito.jpg") Then
                            picFotPro.Visible = True
                            picFotPro.Image = Image.FromFile(Application.StartupPath & "\Foto\Deposito.jpg")
                            picFotPro.SizeMode = PictureBoxSizeMode.StretchImage
                        End If
                    End If

                    ' Resets quantity and code so the next Enter cannot save the same product
                    ' again by accident.
                    txtQtd.Text = 0

                    txtCodigo.Clear()
                End If
                ' The reader is closed whether or not a product row was found, but only on the
                ' non-blank code path that opened it.
                leitor1.Close()
            End If

            txtProduto.Clear()
            txtObservacao.Clear()
            txtObservacao.BackColor = Color.LightCyan
            txtProduto.BackColor = Color.Pink
            txtProduto.Focus()
        End If

    End Sub



    ''' <summary>
    ''' Runs on every key press in the product grid. It copies code (cell 5), description (cell 2)
    ''' and price (cell 4) from the current row, then loads the product's calculation form into the
    ''' shared wFCal.
    ''' </summary>
    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
        ' Any failure here, such as no current row or a column that cannot be converted, is
        ' swallowed. wFCal then keeps its previous value for the Enter handling below.
        Try
            txtCodigo.Text = dgv.CurrentRow.Cells(5).Value
            lblDescricao.Text = dgv.CurrentRow.Cells(2).Value
            lblValUni.Text = dgv.CurrentRow.Cells(4).Value


            Dim objeto1 As New ClnProduto
            Dim leitor1 As SqlDataReader = objeto1.PesqProd(txtCodigo.Text)
            If leitor1.Read Then
                wFCal = leitor1("formacalculo")
                ' The first factor box is prefilled from the product's campo3 column.
                txtFator1.Text = leitor1("campo3")
            End If
            leitor1.Close()
            ' Form "0" hides both factor inputs and their labels. Any other value shows them, and
            ' a value not matched below leaves the labels with their previous text.
            If wFCal = "0" Then
                Label24.Visible = False
                Label25.Visible = False
                txtFator1.Visible = False
                txtFator2.Visible = False
            Else
                Label24.Visible = True
                Label25.Visible = True
                txtFator1.Visible = True
                txtFator2.Visible = True
            End If

            If wFCal = "1" Then
                Label24.Text = "Compr."
                Label25.Text = "Qtd.:"
            ElseIf wFCal = "2" Then
                Label25.Text = "Tam."
                Label24.Text = "Medida"
            ElseIf wFCal = "3" Then
                Label25.Text = "Tam.Vg"
                Label24.Text = "Medida"
            ElseIf wFCal = "4" Then
                Label25.Text = "Tam.Vg"
                Label24.Text = "Medida"
            ElseIf wFCal = "5" Then
                Label25.Text = "Tam.Vg"
                Label24.Text = "Medida"
            ElseIf wFCal = "6" Then
                Label25.Text = "Caixa"
                Label24.Text = "Qtd.:"
            End If


        Catch ex As Exception

        End Try

        If e.KeyValue = Keys.Enter Then
            ' For form "6" Enter jumps to the second factor box; every other form goes straight to
            ' the quantity box.
            If wFCal = "6" Then
                txtFator2.Focus()
            Else
                txtQtd.Focus()
            End If

        End If
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from also moving the grid to the next row.
            e.SuppressKeyPress = True
        End If

    End Sub


    ''' <summary>
    ''' Draws the whole receipt at fixed coordinates. LeftMargin is used only for the signature
    ''' line. Because HasMorePages is always False, everything goes on one page however many rows
    ''' there are.
    ''' </summary>
    Private Sub m_PrintDocument3_PrintPage(sender As Object, e As PrintPageEventArgs) Handles m_PrintDocument3.PrintPage
        Dim LeftMargin As Single = 0
        Dim RightMargin As Single
        Dim TopMargin As Single
        Dim BottomMargin As Single
        Dim cont As Integer
        ' LeftMargin is 10 points inside the page margin. With a left margin of 100 the signature
        ' lines are drawn at x = 80.
        LeftMargin = e.MarginBounds.Left - 10
        TopMargin = e.MarginBounds.Top + 100
        RightMargin = e.MarginBounds.Right
        BottomMargin = e.MarginBounds.Bottom - 10

        Dim linha1 As New Pen(Color.Black, 1)
        Dim Fonte1 As New Font("arial", 9, FontStyle.Bold)
        Dim Fonte2 As New Font("arial", 15, FontStyle.Bold)
        Dim Fonte3 As New Font("arial", 12, FontStyle.Bold)
        Dim Fonte4 As New Font("arial", 8)
        Dim Fonte5 As New Font("arial", 9)

        Dim y As Single = 0
        cont = 0


        ' The company name, address and phone come from fields on the Login form.
        e.Graphics.DrawString(Login.wEmpreNome, Fonte3, Brushes.Black, 70, 45, New StringFormat)
        e.Graphics.DrawString(Login.wEmpEnder, Fonte5, Brushes.Black, 30, 65, New StringFormat)
        e.Graphics.DrawString(Login.wEmpTel, Fonte5, Brushes.Black, 120, 85, New StringFormat)
        e.Graphics.DrawString("----------------------------------------------", Fonte5, Brushes.Black, 10, 105, New StringFormat)
        e.Graphics.DrawString("* NAO VALE COMO CUPOM FISCAL *", Fonte5, Brushes.Black, 30, 125, New StringFormat)
        e.Graphics.DrawString("----------------------------------------------", Fonte5, Brushes.Black, 10, 145, New StringFormat)

        e.Graphics.DrawString(txtNome.Text, Fonte5, Brushes.Black, 20, 165, New StringFormat)
        e.Graphics.DrawString(mskTelefone.Text, Fonte5, Brushes.Black, 290, 165, New StringFormat)
        e.Graphics.DrawString(txtEndereco.Text, Fonte5, Brushes.Black, 20, 185, New StringFormat)
        e.Graphics.DrawString(txtBairro.Text, Fonte5, Brushes.Black, 290, 185, New StringFormat)
        e.Graphics.DrawString(txtCidade.Text, Fonte5, Brushes.Black, 20, 205, New StringFormat)
        e.Graphics.DrawString(mskCEP.Text, Fonte5, Brushes.Black, 290, 205, New StringFormat)

        e.Graphics.DrawString("----------------------------------------------", Fonte5, Brushes.Black, 10, 225, New StringFormat)
        e.Graphics.DrawString("PEDIDO:", Fonte5, Brushes.Black, 10, 245, New StringFormat)
        e.Graphics.DrawString(txtPedido.Text, Fonte1, Brushes.Black, 120, 245, New StringFormat)
        e.Graphics.DrawString(txtPedido.Text, Fonte1, Brushes.Black, 120, 245, New StringFormat)
        e.Graphics.DrawString(Date.Now.ToString, Fonte5, Brushes.Black, 250, 245, New StringFormat)

        ' Item rows start 20 points below the order line. Each row then advances y by 40: 20 for
        ' the main line and 20 for the discount and observation line.
        y = 245

        y += 20
        e.Graphics.DrawString("Qtd Unid Produto           PUnit     PTotal", Fonte5, Brushes.Black, 10, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("----------------------------------------------", Fonte5, Brushes.Black, 10, y, New StringFormat)

        ' The loop starts at the current value of the shared wdados index, so it prints from row 0
        ' only if wdados is 0 when the page is printed.
        Do While wdados <= (dgvItens.RowCount() - 1)
            L = L + 1
            Dim witem As String = dgvItens.Rows(wdados).Cells(0).Value
            Dim wdescricao As String = dgvItens.Rows(wdados).Cells(1).Value
            Dim wund As String = dgvItens.Rows(wdados).Cells(2).Value
            Dim wqtd As String = dgvItens.Rows(wdados).Cells(3).Value
            Dim wValUni As String = dgvItens.Rows(wdados).Cells(4).Value
            Dim wdesconto As String = dgvItens.Rows(wdados).Cells(5).Value
            Dim wVlrParcial As String = dgvItens.Rows(wdados).Cells(6).Value
            Dim wobservacao As String = dgvItens.Rows(wdados).Cells(7).Value
            Dim wdescr As String = wdescricao

            ' Descriptions are cut to 15 characters to fit between the unit column (x 80) and the
            ' price column (x 290).
            If wdescr.Length > 15 Then
                wdescr = wdescr.Substring(0, 15)

            End If


            y += 20
            e.Graphics.DrawString(wqtd, Fonte4, Brushes.Black, 10, y, New StringFormat)
            e.Graphics.DrawString(wund, Fonte4, Brushes.Black, 80, y, New StringFormat)
            e.Graphics.DrawString(wdescr, Fonte4, Brushes.Black, 110, y, New StringFormat)
            e.Graphics.DrawString(wValUni, Fonte4, Brushes.Black, 290, y, New StringFormat)
            e.Graphics.DrawString(wVlrParcial, Fonte4, Brushes.Blue, 360, y, New StringFormat)
            cont = cont + 1

            y += 20
            ' The discount line is printed only when the cell value is above zero. The observation
            ' is drawn on the same line at x 90.
            If wdesconto > 0 Then
                e.Graphics.DrawString("Desc. " & wdesconto, Fonte4, Brushes.Black, 10, y, New StringFormat)
            End If
            ' Observations are limited to 35 characters, e.g. a 50-character note prints only its
            ' first 35.
            If wobservacao.Length > 35 Then
                e.Graphics.DrawString(wobservacao.Substring(0, 35), Fonte4, Brushes.Blue, 90, y, New StringFormat)
            Else
                e.Graphics.DrawString(wobservacao, Fonte4, Brushes.Blue, 90, y, New StringFormat)

            End If
            cont = cont + 2
            wdados = wdados + 1
        Loop

        cont = cont + 2
        y += 20
        e.Graphics.DrawString("----------------------------------------------", Fonte5, Brushes.Black, 10, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("TOTAL...", Fonte5, Brushes.Black, 150, y, New StringFormat)
        e.Graphics.DrawString(lblTotalNota.Text, Fonte1, Brushes.Black, 300, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("----------------------------------------------", Fonte4, Brushes.Black, 10, y, New StringFormat)
        y += 20

        ' Reset so the payment loop starts from the first dgvPgto row. After that loop, wdados is
        ' left at the payment row count.
        wdados = 0

        Do While wdados <= (dgvPgto.RowCount() - 1)
            L = L + 1
            ' Cells 1 and 2 of each payment row are printed at the left and at x 260.
            Dim witem As String = dgvPgto.Rows(wdados).Cells(1).Value
            Dim wdescricao As String = dgvPgto.Rows(wdados).Cells(2).Value

            y += 20
            e.Graphics.DrawString(witem, Fonte4, Brushes.Black, 10, y, New StringFormat)
            e.Graphics.DrawString(wdescricao, Fonte4, Brushes.Black, 260, y, New StringFormat)

            cont = cont + 2
            wdados = wdados + 1
        Loop

        ' When wPedidoEntr is 1, a delivery block is added that repeats the customer's address,
        ' neighbourhood and postal code.
        If wPedidoEntr = 1 Then
            y += 20
            e.Graphics.DrawString("*============================================*", Fonte4, Brushes.Black, 10, y, New StringFormat)
            y += 20
            e.Graphics.DrawString("    LOCAL DE ENTREGA", Fonte4, Brushes.Black, 70, y, New StringFormat)

            y += 30
            e.Graphics.DrawString(txtEndereco.Text, Fonte4, Brushes.Black, 40, y, New StringFormat)
            y += 20
            e.Graphics.DrawString(txtBairro.Text & " CEP: " & mskCEP.Text, Fonte4, Brushes.Black, 60, y, New StringFormat)
            y += 20
            e.Graphics.DrawString("*============================================*", Fonte4, Brushes.Black, 10, y, New StringFormat)

        End If

        y += 20
        e.Graphics.DrawString("**********************************************", Fonte4, Brushes.Black, 10, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("    OBRIGADO PELA PREFERENCIA", Fonte4, Brushes.Black, 60, y, New StringFormat)

        y += 30
        e.Graphics.DrawString("          VOLTE SEMPRE", Fonte4, Brushes.Black, 60, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("**********************************************", Fonte4, Brushes.Black, 10, y, New StringFormat)

        y += 40
        e.Graphics.DrawString("____________________________________", Fonte4, Brushes.Black, LeftMargin - 10, y, New StringFormat)
        y += 20
        e.Graphics.DrawString("    Assinatura do Cliente", Fonte4, Brushes.Black, LeftMargin - 10, y, New StringFormat)

        y += 20
        ' The attendant name is taken from the login form's user name box.
        e.Graphics.DrawString("Atendido por : " & Login.UsernameTextBox.Text, Fonte4, Brushes.Black, 60, y, New StringFormat)

        y += 20
        e.HasMorePages = False
    End Sub


    ''' <summary>
    ''' Changes the discount of the selected item, keeping its stored quantity, delivered quantity
    ''' and factors. The item is identified by the sequence in cell 0 of dgvItens and checked
    ''' against the unit price in cell 4.
    ''' </summary>
    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click

        Dim objeto1 As New ClnVendas
        Dim leitor As SqlDataReader

        ' Does nothing when the item grid is empty, because CurrentRow is used below.
        If dgvItens.RowCount > 0 Then
            Dim wFator1 As String = 0
            Dim wFator2 As String = 0
            Dim wDescricao As String
            Dim wdesconto As String = ""
            Dim wTitulo As String = "Informe a Quantidade: "
            Dim wcodpro As String
            Dim wItex As String = dgvItens.CurrentRow.Cells(0).Value
            Dim wQtd As String = 0
            wDescricao = dgvItens.CurrentRow.Cells(1).Value
            Dim wValor As String = dgvItens.CurrentRow.Cells(4).Value

            With objeto1
                ' NumPedido has to be set before PesquisaItemPed so the lookup is scoped to this
                ' order.
                .NumPedido = txtPedido.Text
            End With
            leitor = objeto1.PesquisaItemPed(wItex)

            If leitor.Read Then
                ' waltentpro is a form-level field holding the line's delivered quantity, which is
                ' written back unchanged.
                waltentpro = leitor("qtdent")
                wQtd = leitor("qtd")
                wFator1 = leitor("qtdfator1")
                wFator2 = leitor("qtdfator2")
                wdesconto = leitor("descontov")
                wcodpro = leitor("cod_pro")
            End If
            leitor.Close()
            ' The stored quantity is reused as is; the user is asked only for the discount.
            Dim wQtdtxt As Object = wQtd

            wTitulo = "Informe o Desconto: "

            ' InputBox returns "" on Cancel, which leaves the item as it is.
            Dim wDesc As Object = InputBox(wTitulo, wDescricao, wdesconto, 200, 200)
            wdesconto = wDesc

            If wQtdtxt <> "" And wDesc <> "" Then
                ' Unit price, discount and quantity all lose their thousands dots and switch comma
                ' to dot, e.g. "1.234,56" becomes "1234.56".
                wValor = Replace(wValor, ".", "")
                wValor = Replace(wValor, ",", ".")
                wdesconto = Replace(wdesconto, ".", "")
                wdesconto = Replace(wdesconto, ",", ".")
                wQtdtxt = Replace(wQtdtxt, ".", "")
                wQtdtxt = Replace(wQtdtxt, ",", ".")
                waltentpro = Replace(waltentpro, ",", ".")
                wFator1 = Replace(wFator1, ",", ".")
                wFator2 = Replace(wFator2, ",", ".")
                ' The discount is an absolute amount checked against the price of one unit. With a
                ' unit price of 10,00, a discount of 10 is rejected and 9,99 is accepted.
                If Val(wdesconto) >= Val(wValor) Then
                    MessageBox.Show("Desconto Igual ou Superior ao Valor do Produto", "Opa.!!")
                Else
                    Try
                        Dim objeto As New ClnVendas
                        With objeto

                            .NumPedido = Trim(txtPedido.Text)
                            .qtd_prod = wQtdtxt
                            .qtd_entr = waltentpro
                            .Sequencia = wItex
                            .DescontoV = wdesconto
                            .qtd_fator1 = wFator1
                            .qtd_fator2 = wFator2
                        End With
                        ' Updates the line identified by order number and sequence, then reloads
                        ' all three grids so totals and rows reflect the change.
                        objeto.AltDetPed()
                        CarregaGrid()
                        CarregaGrid2()
                        CarregaGrid3()
                    Catch ex As Exception
                        ' Exit Sub here also skips the audit entry below.
                        MessageBox.Show("Erro ao alterar o desconto: " & ex.Message, "Opa.!!")
                        Exit Sub
                    End Try

                    ' Logged only once the item update went through.
                    Dim objeto2 As New ClnLogin
                    With objeto2
                        .Usuario = Login.UsernameTextBox.Text
                        ' The logged discount is the normalized value, so an entry of "5,50" is
                        ' recorded as "5.50".
                        .Ocorrencia = "Desconto no item seq.: " & wItex & " do Pedido: " & txtPedido.Text & " de: " & wdesconto
                    End With
                    objeto2.GravOcorrencia()

                End If


            End If

        End If

    End Sub
End Class
