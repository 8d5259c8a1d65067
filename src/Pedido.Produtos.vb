' Handles the product part of the order form: choosing a product, entering its quantity or two
' measurement factors, and working out a per-item discount. A product is found by barcode when the
' typed text is numeric and longer than five characters, otherwise by the code in column 5 of the
' grid's current row. Its record fills the description, the unit price and form fields such as
' wcdPro, wmin and wFCal, which the rest of Pedido shares. wFCal, the product's calculation form,
' decides which factor boxes show, what their captions say, and how txtFator2_Validating turns the
' two factors into a quantity and an observation text. Enter in the quantity and factor boxes acts
' as Tab, and leaving the quantity box sets wDescItem from quantity tiers.
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    Private Sub txtProduto_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtProduto.TextChanged
        txtProduto.BackColor = Color.Pink
        ' CarregaGrid4 runs before the grid's current row is read, so column 5 below comes from
        ' the row that is current after that call.
        CarregaGrid4()

        Dim Produtos As SqlClient.SqlDataReader
        Dim Produto As ClnProduto

        Dim wmar As String

        ' With no current row, CurrentRow is Nothing and the exception leaves txtCodigo at 0, so
        ' the code lookup below searches for code 0.
        Try
            wmar = dgv.CurrentRow.Cells(5).Value
            txtCodigo.Text = dgv.CurrentRow.Cells(5).Value
        Catch ex As Exception
            txtCodigo.Text = 0
        End Try

        Produto = New ClnProduto
        ' Text such as "7891234" (numeric, more than five characters) goes to PesqProdBarras;
        ' "123" or a word goes to PesqProd with the code taken from the grid.
        If txtProduto.Text.Length > 5 And IsNumeric(txtProduto.Text) Then
            Produtos = Produto.PesqProdBarras(txtProduto.Text)
        Else
            Produtos = Produto.PesqProd(txtCodigo.Text)
        End If

        If Produtos.Read Then
            ' Only the barcode path writes the code back, because the other path already searched
            ' by txtCodigo.
            If txtProduto.Text.Length > 5 And IsNumeric(txtProduto.Text) Then
                txtCodigo.Text = Produtos("codigo")
            End If
            wcdPro = Produtos("codigo")
            wFCal = Produtos("formacalculo")
            wmin = Produtos("qtdminima")
            txtFator1.Text = Produtos("campo3")
            wdesconto = 0.0

            wVal = Produtos("venda")
            ' wVal holds the price with "." separators removed and "," turned into ".", so
            ' "1.234,50" becomes "1234.50".
            wVal = Replace(wVal, ".", "")
            wVal = Replace(wVal, ",", ".")
            wOper = "V"


            wSit = "F"

            wven = Produtos("venda")
            lblValUni.Text = wven

            wDesc = Produtos("descricao")
            lblDescricao.Text = wDesc

            txtFator1.Enabled = True
            ' Form "0" hides both factor boxes and their captions, and every other value shows
            ' them.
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

            txtFator1.Enabled = True
            ' Form 6 disables txtFator1, so that box keeps the campo3 value loaded above, which
            ' txtFator2_Validating then uses as the box size.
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
                txtFator1.Enabled = False
            End If


            ' Val reads only "." as a decimal point, so the price is normalised first: "1.234,50"
            ' becomes "1234,50", then "1234.50", and Val gives 1234.5, which Format shows with
            ' grouping and two decimals.
            txtQtd.Text = Replace(txtQtd.Text, ",", ".")
            lblValUni.Text = Replace(lblValUni.Text, ".", "")
            lblValUni.Text = Replace(lblValUni.Text, ",", ".")
            lblValUni.Text = Val(lblValUni.Text).ToString
            lblValUni.Text = Format(Convert.ToDouble(lblValUni.Text), "##,##0.00")

            Dim oVendas As ClnVendas
            oVendas = New ClnVendas


            ' The photo is Foto\<code>.jpg under the startup folder, or else Foto\Deposito.jpg; if
            ' neither file exists, picFotPro keeps what it showed before.
            If System.IO.File.Exists(Application.StartupPath & "\Foto\" & Trim(wcdPro) & ".jpg") = True Then
                picFotPro.Visible = True
                picFotPro.Image = Image.FromFile(Application.StartupPath & "\Foto\" & Trim(wcdPro) & ".jpg")
                picFotPro.SizeMode = PictureBoxSizeMode.StretchImage

            ElseIf System.IO.File.Exists(Application.StartupPath & "\Foto\Deposito.jpg") = True Then
                picFotPro.Visible = True
                picFotPro.Image = Image.FromFile(Application.StartupPath & "\Foto\Deposito.jpg")
                picFotPro.SizeMode = PictureBoxSizeMode.StretchImage
            End If

            ' Each newly found product starts with quantity 0.
            txtQtd.Text = 0
        End If
        Produtos.Close()

    End Sub

    Private Sub dgv_DoubleClick(sender As System.Object, e As System.EventArgs) Handles dgv.DoubleClick
        ' When wControleGrid is 1 a double-click does nothing; otherwise column 2 of the current
        ' row is passed to PesqCliente as the client key.
        If wControleGrid <> 1 Then
            Dim Cliente As clnClientes
            Dim Clientes As SqlClient.SqlDataReader

            Cliente = New clnClientes
            Clientes = Cliente.PesqCliente(dgv.CurrentRow.Cells(2).Value)

            If Clientes.Read Then
                Try
                    ' A tipo_pessoa of "J" selects item 1 of cmbCPF, and any other value selects
                    ' item 0.
                    If CStr(Clientes("tipo_pessoa")) = "J" Then
                        cmbCPF.SelectedIndex = 1
                    Else
                        cmbCPF.SelectedIndex = 0
                    End If
                    lblCredito.Text = Clientes("credito")
                    txtNome.Text = Clientes("nome")
                    txtEndereco.Text = Clientes("endereco")
                    txtBairro.Text = Clientes("bairro")
                    mskCEP.Text = Clientes("cep")
                    mskTelefone.Text = Clientes("telefone")
                    txtCidade.Text = Clientes("cidade")
                    mskCPF.Text = Clientes("cpf_cnpj")

                    ww_Codcli = Clientes("cod_cli")
                    lblCredito.Text = Clientes("credito")
                    ww_EmaildoCiente = Clientes("email")
                    mskCPF.Focus()

                Catch ex As Exception
                    lblCredito.Text = 0.0
                End Try
            End If
            Clientes.Close()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the factor-box setup of txtProduto_TextChanged for the current grid row when the
    ''' grid gets focus, without changing price or description. Any exception, including having no
    ''' current row, is swallowed and leaves the form unchanged.
    ''' </summary>
    Private Sub dgv_Enter(sender As System.Object, e As System.EventArgs) Handles dgv.Enter
        Try
            txtCodigo.Text = dgv.CurrentRow.Cells(5).Value
            Dim Produto As ClnProduto
            Produto = New ClnProduto
            Dim Produtos = Produto.PesqProd(txtCodigo.Text)
            If Produtos.Read Then

                wFCal = Produtos("formacalculo")
                txtFator1.Text = Produtos("campo3")
            End If
            ' If no product is found, wFCal keeps its earlier value and the layout below follows
            ' that value.
            Produtos.Close()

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

            txtFator1.Enabled = True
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
                txtFator1.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every key press looks up txtCodigo again to refresh the description and price; a failed
    ''' lookup is ignored so typing still goes on.
    ''' </summary>
    Private Sub txtQtd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQtd.KeyPress
        txtQtd.BackColor = Color.Pink

        Try
            Dim Produto As ClnProduto
            Produto = New ClnProduto
            Dim Produtos = Produto.PesqProd(txtCodigo.Text)
            If Produtos.Read Then
                lblDescricao.Text = Produtos("descricao")
                lblValUni.Text = Produtos("venda")
                txtValPro.Text = Produtos("venda")
            End If
            Produtos.Close()

        Catch ex As Exception

        End Try

        ' Enter is turned into Tab, and an empty box is given 0 first so later numeric reads have
        ' a value.
        If e.KeyChar = ControlChars.Cr Then      'enter pressionado
            e.Handled = True                        'consome o enter
            If txtQtd.Text = "" Then
                txtQtd.Text = 0
            End If
            txtObservacao.BackColor = Color.Pink
            SendKeys.Send("{TAB}")                  'Emula o tab
        End If

        ' A typed "." becomes ",", and a second comma is replaced by Chr(0) and dropped, so there
        ' is at most one decimal comma. Unlike the factor boxes, other non-digit keys are not
        ' filtered here.
        If e.KeyChar = "."c Then
            e.KeyChar = ","c
        End If

        If (e.KeyChar = ","c) And (InStr(txtQtd.Text, ",") <> 0) Then
            e.KeyChar = Chr(0)
        Else

        End If

    End Sub

    Private Sub txtQtd_Validated(sender As Object, e As EventArgs) Handles txtQtd.Validated
        txtQtd.BackColor = Color.LightCyan
    End Sub

    ''' <summary>
    ''' Sets wDescItem as an amount off the unit price, chosen by which multiple of the product's
    ''' qtdminima the quantity reaches.
    ''' </summary>
    Private Sub txtQtd_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtQtd.Validating


        Dim Produto As ClnProduto
        Dim Produtos As SqlClient.SqlDataReader

        ' The discount starts at none, so a failed lookup (shown) or a product not found leaves
        ' no earlier item's discount.
        wDescItem = 0
        Try

            Produto = New ClnProduto
            Produtos = Produto.PesqProd(txtCodigo.Text)

            Dim wQtd As String
            wQtd = txtQtd.Text


            Dim wFEntrega As String = 0
            Dim wMargem As String = 0
            Dim wMargemQtd3 As String = 0
            Dim wMargemQtd11 As String = 0


            If Produtos.Read Then
                lblDescricao.Text = Produtos("descricao")
                lblValUni.Text = Produtos("venda")
                wFEntrega = Produtos("qtdminima")
                wMargem = Produtos("margemvenda")
                wMargemQtd3 = Produtos("campo1")
                wMargemQtd11 = Produtos("campo2")


                ' Val reads only "." as a decimal point, so the typed quantity's comma and stored
                ' commas become dots before the comparisons.
                wFEntrega = Replace(wFEntrega, ",", ".")
                wMargem = Replace(wMargem, ",", ".")
                wMargemQtd3 = Replace(wMargemQtd3, ",", ".")
                wMargemQtd11 = Replace(wMargemQtd11, ",", ".")
                wQtd = Replace(wQtd, ",", ".")


                ' Bounds are inclusive. With qtdminima 10, margemvenda 5, campo1 8, campo2 12 and
                ' price 20: a quantity of 10 gives 0, 25 (up to 30) gives 1, 100 (up to 110) gives
                ' 1.6, and 200 gives 2.4.
                If Val(wQtd) <= Val(wFEntrega) Then
                    wDescItem = 0
                Else
                    If Val(wQtd) <= 3 * Val(wFEntrega) Then
                        wDescItem = CDbl(lblValUni.Text) * (Val(wMargem) / 100)
                    Else
                        If Val(wQtd) <= 11 * Val(wFEntrega) Then
                            wDescItem = CDbl(lblValUni.Text) * (Val(wMargemQtd3) / 100)
                        Else
                            wDescItem = CDbl(lblValUni.Text) * (Val(wMargemQtd11) / 100)
                        End If

                    End If
                End If


            End If
            Produtos.Close()
        Catch ex As Exception
            MessageBox.Show("Erro ao consultar o produto: " & ex.Message, "Erro")
        End Try

    End Sub

    ''' <summary>
    ''' Works like the quantity box for Enter and commas, but also drops any key that is not a
    ''' digit, Backspace or comma. The colours mark the box being left and the next one.
    ''' </summary>
    Private Sub txtFator1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFator1.KeyPress
        txtFator1.BackColor = Color.Pink
        txtQtd.BackColor = Color.LightCyan
        If e.KeyChar = ControlChars.Cr Then      'enter pressionado
            e.Handled = True                        'consome o enter
            If txtFator1.Text = "" Then
                txtFator1.Text = 0
            End If
            txtFator2.BackColor = Color.Pink
            SendKeys.Send("{TAB}")                  'Emula o tab
        End If


        If e.KeyChar = "."c Then
            e.KeyChar = ","c
        End If

        If (e.KeyChar = ","c) And (InStr(txtFator1.Text, ",") <> 0) Then
            e.KeyChar = Chr(0)
        Else
            If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back And e.KeyChar <> ","c Then
                e.KeyChar = Chr(0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirrors txtFator1_KeyPress; on Enter, txtQtd is coloured as the next box.
    ''' </summary>
    Private Sub txtFator2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFator2.KeyPress
        txtFator2.BackColor = Color.Pink

        If e.KeyChar = ControlChars.Cr Then      'enter pressionado
            e.Handled = True                        'consome o enter
            If txtFator2.Text = "" Then
                txtFator2.Text = 0
            End If
            txtQtd.BackColor = Color.Pink
            SendKeys.Send("{TAB}")                  'Emula o tab
        End If


        If e.KeyChar = "."c Then
            e.KeyChar = ","c
        End If

        If (e.KeyChar = ","c) And (InStr(txtFator2.Text, ",") <> 0) Then
            e.KeyChar = Chr(0)
        Else
            If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back And e.KeyChar <> ","c Then
                e.KeyChar = Chr(0)
            End If

        End If

    End Sub

    Private Sub txtFator2_Validated(sender As Object, e As EventArgs) Handles txtFator2.Validated
        txtFator2.BackColor = Color.LightCyan
    End Sub

    Private Sub txtFator2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFator2.Validating
        ' An empty factor counts as 0, as Enter in its box makes it.
        If Not IsNumeric(txtFator1.Text) Then txtFator1.Text = 0
        If Not IsNumeric(txtFator2.Text) Then txtFator2.Text = 0

        ' This repeats the visibility rule from product selection, so the layout matches wFCal
        ' when the factor box is left.
        If wFCal = "0" Then
            Label25.Visible = False
            Label24.Visible = False
            txtFator1.Visible = False
            txtFator2.Visible = False

        Else
            Label25.Visible = True
            Label24.Visible = True
            txtFator1.Visible = True
            txtFator2.Visible = True
        End If

        If wFCal = "1" Then
            Label24.Text = "Compr."
            Label25.Text = "Qtd.:"
            ' Form 1 multiplies the two factors, so 3 and 2,5 give a quantity of 7,5.
            txtQtd.Text = CDbl(txtFator1.Text) * CDbl(txtFator2.Text)
            txtObservacao.Text = "Qtd " + txtFator1.Text + " Pç de " + txtFator2.Text + " Mt2"
        ElseIf wFCal = "2" Then
            Label25.Text = "Tam."
            Label24.Text = "Medida"

            ' Login.wLinha4 "04" leaves out the 0.4 multiplier. With txtFator2 4 and txtFator1 3,
            ' 4 / 0.38 ≈ 10.53 rounds to 11, giving a quantity of 33 with "04" or 13.2 otherwise.
            ' The observation then reads 11 and Math.Round(11 * 0.38 * 3 * 12.5) = 157.
            If Login.wLinha4 = "04" Then
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.38) * CDbl(txtFator1.Text)
            Else
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.38) * 0.4 * CDbl(txtFator1.Text)
            End If

            ' Math.Round without arguments rounds halves to the nearest even number, so 10.5
            ' becomes 10 and 11.5 becomes 12.
            txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / 0.38) & " Vigas de " & txtFator1.Text & " Metros com " & Math.Round(Math.Round((CDbl(txtFator2.Text) / 0.38)) * 0.38 * CDbl(txtFator1.Text) * 12.5) & " Lajotas Piso"

        ElseIf wFCal = "3" Then
            Label25.Text = "Tam.Vg"
            Label24.Text = "Medida"

            If Login.wLinha4 = "04" Then
                ' Form 3 follows form 2 with 0.42 and 0.44; form 4 gives the same quantity and
                ' differs only in its observation multiplier, 2.2 instead of 11.
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) * CDbl(txtFator1.Text)
            Else
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) * 0.44 * CDbl(txtFator1.Text)
            End If

            txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) & " Vigas de " & txtFator1.Text & " Metros com " & Math.Round(Math.Round((CDbl(txtFator2.Text) / 0.42)) * 0.42 * CDbl(txtFator1.Text) * 11) & " Lajotas Forro"
        ElseIf wFCal = "4" Then
            Label25.Text = "Tam.Vg"
            Label24.Text = "Medida"

            If Login.wLinha4 = "04" Then
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) * CDbl(txtFator1.Text)
            Else
                txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) * 0.44 * CDbl(txtFator1.Text)
            End If


            txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / 0.42) & " Vigas de " & txtFator1.Text & " Metros com " & Math.Round(Math.Round((CDbl(txtFator2.Text) / 0.42)) * 0.42 * CDbl(txtFator1.Text) * 2.2) & " Placas de Isopor"
        ElseIf wFCal = "5" Then
            Label25.Text = "Tam.Vg"
            Label24.Text = "Medida"
            ' Form 5 rounds txtFator2 to a count of 0.2 steps: txtFator2 2 and txtFator1 3 give 10
            ' bars and a quantity of about 6.
            txtQtd.Text = Math.Round(CDbl(txtFator2.Text) / 0.2) * 0.2 * CDbl(txtFator1.Text)
            txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / 0.2) & " Barras de " + txtFator1.Text + " Metros"
        ElseIf wFCal = "6" Then
            Label25.Text = "Caixa"
            Label24.Text = "Qtd.:"

            ' txtFator1 is the box size and txtFator2 the amount asked for. An exact multiple
            ' gives txtFator2 / txtFator1 boxes; otherwise adding 0.5 before rounding moves up to
            ' the next whole box. For example, 2,5 and 11 give 4.4 + 0.5, which rounds to 5 boxes,
            ' a quantity of 12,5.
            If (CDbl(txtFator2.Text) Mod CDbl(txtFator1.Text)) = 0 Then
                txtQtd.Text = (Math.Round(CDbl(txtFator2.Text) / CDbl(txtFator1.Text))) * CDbl(txtFator1.Text)
                txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / CDbl(txtFator1.Text)) & " Caixa de " + txtFator1.Text + " M2"
            Else
                txtQtd.Text = (Math.Round(CDbl(txtFator2.Text) / CDbl(txtFator1.Text) + 0.5)) * CDbl(txtFator1.Text)
                txtObservacao.Text = Math.Round(CDbl(txtFator2.Text) / CDbl(txtFator1.Text) + 0.5) & " Caixa de " + txtFator1.Text + " M2"
            End If

        End If

    End Sub

End Class
