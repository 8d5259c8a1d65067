' Part of the Cupom form that handles the order list. Double-clicking an order loads the sale, its
' customer record and its items, then fills in the approximate-tax note and the total discount. A
' timer keeps the clock, reloads the third grid every 20 ticks and watches for the authorized NF-e
' XML on disk, either queuing a command in ENT.Txt or showing the DANFE once per order. A button
' prints the listed 'I' orders, and digito appends a modulo-11 check digit. The handlers share the
' form fields wdados, wTotTrib, wwDescPed and wvisualizaPDF, which the double-click resets before
' each load.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Cupom
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs only when the grid has rows. It takes the order number from the first cell of the
    ''' current row, resets the discount, the DANFE flag and the NF-e fields, and locks the order
    ''' box while the buyer fields open for editing.
    ''' </summary>
    Private Sub dgvPedidos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPedidos.DoubleClick
        If Me.dgvPedidos.RowCount < 1 Then Exit Sub
        wwDescPed = 0
        ' Another order: the validation state starts over, as for a new buyer.
        wvisualizaPDF = 0
        btnValidar.ForeColor = Color.Red
        btnValidar.Text = "Validar NF-e"
        btnGerNFe.Enabled = True
        txtComplemento.Clear()
        txtNFRef1.Clear()
        txtNFRef2.Clear()
        txtPedido.Enabled = False
        txtNome.Enabled = True
        mskCPF.Enabled = True
        cmbCPF_CNPJ.Enabled = True
        txtPedido.Text = dgvPedidos.CurrentRow.Cells(0).Value

        If txtPedido.Text <> 0 And txtPedido.Text <> "" Then
            Dim va As New ClnVendas

            Dim dr1 As SqlDataReader
            ' PesquisaVenda returns an open reader that stays open until the end of this block,
            ' while the client and product readers are opened and closed inside it.
            dr1 = va.PesquisaVenda(txtPedido.Text)
            Dim vpara As Boolean
            vpara = dr1.Read()
            If vpara = True Then
                ' A stored document longer than 12 characters after trimming is treated as a CNPJ
                ' and a shorter one as a CPF. cmbTipCont gets the opposite index in each case.
                If Trim(dr1("cpf_cnpj")).Length > 12 Then
                    mskCPF.Mask = "00,000,000/0000-00"
                    ' Setting SelectedIndex fires cmbCPF_CNPJ_SelectedIndexChanged, which clears mskCPF and
                    ' resets its mask. That is why the combo is set before mskCPF.Text is filled
                    ' below.
                    cmbCPF_CNPJ.SelectedIndex = 1
                    cmbTipCont.SelectedIndex = 0
                Else
                    mskCPF.Mask = "000,000,000-00"
                    cmbCPF_CNPJ.SelectedIndex = 0
                    cmbTipCont.SelectedIndex = 1
                End If
                txtNome.Text = dr1("nome")
                mskCPF.Text = dr1("cpf_cnpj")
                dtpData.Text = dr1("data")
                wwDescPed = dr1("descontoval")
                txtDescPed.Text = wwDescPed
                If dr1("impresso") = "I" Then
                    lblImpresso.Text = "Cupom Impresso"
                Else
                    lblImpresso.Text = "------------"
                End If
                ' A null NFe column fails the string assignment and lands in the catch, which
                ' marks the order as free for emission. Any stored key marks it as already
                ' generated.
                Try
                    txtChavNFe.Text = dr1("NFe")
                    lblNFe.Text = "NFe Impressa ou Gerada"
                Catch ex As Exception
                    txtChavNFe.Text = ""
                    lblNFe.Text = "Livre para Emissão"
                End Try
                ' The item grid must be filled here, because the tax and discount loops below read
                ' dgvItens.
                CarregaGrid()
                CarregaGrid2()

                Dim cc As New clnClientes
                Dim dr As SqlDataReader
                ' The client is looked up by bare digits: dots, dash and slash are stripped from
                ' the masked text, so 12.345.678/0001-90 becomes 12345678000190.
                dr = cc.PesqCliente(mskCPF.Text.Replace(".", "").Replace("-", "").Replace("/", ""))
                vpara = dr.Read()
                If vpara = True Then
                    ' If any client column fails to convert, the catch wipes every field,
                    ' including the name, and falls back to the logged-in user's e-mail.
                    Try
                        txtNome.Text = dr("nome")
                        txtNFeEnd.Text = dr("endereco")
                        txtNFeBai.Text = dr("bairro")
                        txtNFeCEP.Text = dr("cep")
                        txtNFeIE.Text = dr("ins_estadual")
                        txtNFeIM.Text = dr("ins_municipal")
                        txtNFeTel.Text = dr("telefone")
                        txtEmailCli.Text = dr("email")
                    Catch ex As Exception
                        txtNome.Text = ""
                        txtNFeEnd.Text = ""
                        txtNFeBai.Text = ""
                        txtNFeCEP.Text = ""
                        txtNFeIE.Text = ""
                        txtNFeIM.Text = ""
                        txtNFeTel.Text = ""
                        txtEmailCli.Text = Login.wwwtxtEmail
                    End Try
                End If
                dr.Close()
                wdados = 0
                ' The sum starts from zero: Gerar and Validar leave their own sum in wTotTrib.
                wTotTrib = 0
                ' Sums the approximate tax item by item: the value in cell 6 times the impost1
                ' percentage of the product found by the code in cell 12. For example, a row worth
                ' 50.00 with impost1 of 13.45 adds 6.725. Items with no match, or whose conversion
                ' fails, add nothing.
                Do Until wdados > dgvItens.RowCount - 1
                    Dim ClnProduto As New ClnProduto()
                    Dim cmd As SqlDataReader
                    cmd = ClnProduto.PesqNCM(dgvItens.Rows(wdados).Cells(12).Value)
                    vpara = cmd.Read()

                    If vpara = True Then
                        Try
                            wTotTrib = wTotTrib + dgvItens.Rows(wdados).Cells(6).Value * CDbl(cmd("impost1") / 100) 'aproximado tributo pis/cofins/irpj/csll
                        Catch ex As Exception

                        End Try

                    End If
                    cmd.Close()
                    If wTotTrib = 0 Then wTotTrib = "0.00"
                    wdados = wdados + 1
                Loop
                txtNFeObs.Text = "Tributo aprox.: " & FormatCurrency(wTotTrib, 2) & " Estadual e R$ 0.00 Federal - Fonte: IBPT "

                ' Cleared once the note is written; each load starts its own sum from zero.
                wTotTrib = 0
                Dim wDescP As String
                wdados = 0
                wDescP = 0
                ' A line's own discount is price times quantity (cells 3 and 4) minus the line
                ' total in cell 6, and it counts only where cell 5 is positive. For example, 3 ×
                ' 10.00 with a total of 27.00 adds 3.00.
                Do Until wdados > dgvItens.RowCount - 1
                    If dgvItens.Rows(wdados).Cells(5).Value > 0 Then
                        wDescP = wDescP + (CStr(dgvItens.Rows(wdados).Cells(3).Value * dgvItens.Rows(wdados).Cells(4).Value) - CStr(dgvItens.Rows(wdados).Cells(6).Value)) 'localiza linhas com desconto individual
                    End If
                    wdados = wdados + 1
                Loop
                wDescP = Format(CDbl(wDescP), "##,##0.00")
                ' A negative sum is clamped to zero before the order-level discount is added, so
                ' line discounts of 3.00 plus an order discount of 5.00 show as 8.00.
                If wDescP < 0 Then wDescP = 0
                txtDesconto.Text = Format(CDbl(wDescP) + CDbl(wwDescPed), "##,##0.00")
                mskCPF.Focus()
            Else
                ' No sale has that number, so the order box is enabled again for typing by hand.
                txtPedido.Enabled = True
                txtPedido.Focus()
            End If
            dr1.Close()

        End If

    End Sub

    ''' <summary>
    ''' Each tick refreshes the clock label. wTempCupom counts ticks so that CarregaGrid3 runs once
    ''' every 20 ticks, after which the counter restarts.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label10.Text = Date.Now
        wTempCupom += 1
        If wTempCupom >= 20 Then
            CarregaGrid3()
            wTempCupom = 0
        End If
        ' Only a key longer than 40 characters is checked. The XML is looked for in a folder named
        ' "20" followed by the character pairs at positions 5 and 7 of the key, so a key with 2403
        ' there points to folder 202403.
        If txtChavNFe.Text.Length > 40 Then
            If Not File.Exists(Login.wLocalNFeXML & "\20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml") Then
                ' While the XML is missing, every tick overwrites ENT.Txt with a PDF-print command
                ' for that path and keeps the button red.
                btnValidar.ForeColor = Color.Red
                Dim local As String
                Dim localArquivo = New StreamWriter(Login.wLocalACBr & "\ENT.Txt", False)
                local = Login.wLocalNFeXML & "\20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml"
                localArquivo.WriteLine("NFE.ImprimirDanfePDF(" & local & ")")
                localArquivo.Close()
                btnValidar.Text = "Validar NF-e"
            Else
                ' Once the XML exists, the button turns blue, and wvisualizaPDF lets the DANFE
                ' open only once until the next double-click resets it.
                btnValidar.ForeColor = Color.Blue
                btnValidar.Text = "Enviar NF-e"
                If wvisualizaPDF = 0 Then
                    wvisualizaPDF = 1
                    ' When the command folder path is longer than 5 characters, the print command
                    ' is written to ENT.Txt. Otherwise the viewer program is started directly with
                    ' the XML path.
                    If Login.wLocalACBr.Length > 5 Then
                        Dim local As String
                        Dim localArquivo = New StreamWriter(Login.wLocalACBr & "\ENT.Txt", False)
                        local = Login.wLocalNFeXML & "\20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml, , , ,1)"
                        localArquivo.WriteLine("NFE.ImprimirDanfe(" & local)
                        localArquivo.Close()
                    Else
                        Dim local As String
                        local = "C:\DANFEView\DANFEView " & Login.wLocalNFeXML & "\20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml"
                        Shell(local, AppWinStyle.MinimizedFocus)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change of type empties the document field. Only the text "CNPJ" gets the 14-digit mask,
    ''' and every other choice gets the CPF mask.
    ''' </summary>
    Private Sub cmbCPF_CNPJ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCPF_CNPJ.SelectedIndexChanged
        mskCPF.Clear()
        If cmbCPF_CNPJ.Text = "CNPJ" Then
            mskCPF.Mask = "00,000,000/0000-00"
        Else
            mskCPF.Mask = "000,000,000-00"
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, builds a plain-text report of the listed orders, saves it as Texto.txt in
    ''' Login.wLocalImp and then sends it to the printer.
    ''' </summary>
    Private Sub btnImpSat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpSat.Click
        Dim resp As Integer
        resp = MessageBox.Show("Deseja Imprimir? ", "Pedidos", MessageBoxButtons.YesNo)
        If resp = DialogResult.Yes Then

            Dim dialogo As New SaveFileDialog
            Dim ddd, num, desc, tipo, forma As String
            Dim total As Decimal
            Dim texto As String
            texto = ""

            Dim local As StreamWriter
            local = New StreamWriter(Login.wLocalImp & "\Texto.txt")
            total = 0
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            texto = texto & Login.wEmpreNome & Chr(13) & Chr(10)
            texto = texto & Login.wEmpEnder & Chr(13) & Chr(10)
            texto = texto & "   " & Login.wEmpTel & " / " & Login.wEmpCel & Chr(13) & Chr(10)
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            texto = texto & "----------  Relação de Pedidos   ---------" & Chr(13) & Chr(10)
            texto = texto & "         : " & dtpData.Text & "  :       " & Chr(13) & Chr(10)
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            ' Set after the answer: while the box is open, the timer's reload moves wdados.
            wdados = 0
            Do Until wdados > dgvPedidos.RowCount - 1
                tipo = dgvPedidos.Rows(wdados).Cells(3).Value
                ' Only rows whose column 3 is "I" are printed and added to the total. Cell 2 holds
                ' the amount, and cells 0 and 1 are printed beside it as they stand.
                If tipo = "I" Then
                    num = dgvPedidos.Rows(wdados).Cells(0).Value
                    ddd = dgvPedidos.Rows(wdados).Cells(1).Value
                    desc = dgvPedidos.Rows(wdados).Cells(2).Value

                    texto = texto & num & " " & ddd & " " & FormatCurrency(CDbl(desc), 2) & Chr(13) & Chr(10)
                    total = total + desc
                End If
                wdados = wdados + 1
            Loop
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            texto = texto & "TOTAL..(I)." & FormatCurrency(total, 2) & Chr(13) & Chr(10)
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & "        " & Date.Now.ToString() & Chr(13) & Chr(10)
            texto = texto & "Impresso por: " & Trim(Login.UsernameTextBox.Text) & Chr(13) & Chr(10)
            texto = texto & "Empresa Exemplo Sistemas de Automacao" & Chr(13) & Chr(10)

            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)
            texto = texto & " " & Chr(13) & Chr(10)

            texto = texto & "------------------------------------------" & Chr(13) & Chr(10)

            ' Printer type 7 ends the text with ESC i, and any other type ends it with a "w" line,
            ' as the paper-cut command.
            If Val(Login.wTImpCup) = 7 Then
                texto = texto & Chr(27) & Chr(105) & Chr(13) & Chr(10) 'CORTA
            Else
                texto = texto & "w" & Chr(13) & Chr(10) 'CORTA tm88iv
            End If

            ' The text is upper-cased and these accented capitals are replaced by plain letters,
            ' so both the file and the printer get them without accents.
            texto = Replace(texto.ToUpper, "Ç", "C")
            texto = Replace(texto.ToUpper, "Ã", "A")
            texto = Replace(texto.ToUpper, "Õ", "O")
            texto = Replace(texto.ToUpper, "Ó", "O")
            texto = Replace(texto.ToUpper, "É", "E")
            texto = Replace(texto.ToUpper, "Í", "I")
            local.Write(texto)
            local.Close()
            ' Texto.txt is written for every printer type. Type 5 also sends the text through
            ' SI300_iImprimirTexto, and any other type runs impre.bat.
            If Login.wTImpCup = "5" Then
                Dim retorno As Integer = 0
                retorno = Declaracao_Func_SAT.SI300_iImprimirTexto(texto, 0) 'Imprime o conteúdo do buffer interno
            Else
                Shell("impre.bat", AppWinStyle.MinimizedFocus)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the date reloads the third grid at once instead of waiting for the timer's 20-tick
    ''' refresh.
    ''' </summary>
    Private Sub dtpDataImpI_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDataImpI.ValueChanged
        CarregaGrid3()
    End Sub


    ''' <summary>
    ''' Appends a modulo-11 check digit. Weights cycle 4,3,2,9,8,7,6,5 from the left, which for a
    ''' 43-digit key equals weights 2 to 9 counted from the right. A remainder of 0 or 1 gives digit
    ''' 0, and any other remainder gives 11 minus it. For example, "12" gives 4×1 + 3×2 = 10,
    ''' remainder 10, digit 1 and result "121". A non-digit character makes Integer.Parse throw.
    ''' </summary>
    Public Shared Function digito(ByVal chave As String) As String
        Dim soma As Integer = 0
        Dim pesos() As Integer = {4, 3, 2, 9, 8, 7, 6, 5}
        Dim ipeso As Integer
        Dim resto As Integer = 0
        For i As Integer = 0 To chave.Length - 1
            ipeso = i Mod 8
            soma = soma + (pesos(ipeso) * Integer.Parse(chave.Substring(i, 1)))
        Next
        resto = soma Mod 11
        Dim dv As Integer
        If resto = 0 OrElse resto = 1 Then
            dv = 0
        Else
            dv = 11 - resto
        End If
        Return chave & dv.ToString()
    End Function
End Class
