' Runs the order screen's actions: applying customer credit as an order discount, filling the
' address from a CEP, changing an item's quantity, and emailing the order or quote as HTML. The
' handlers read values from the form's grids, labels and text boxes and pass them to the data
' classes ClnVendas, clnClientes, ClnProduto, ClnEntregas and ClnFormaPgt. After a change to the
' order they reload the screen through CarregaGrid, CarregaGrid2 and CarregaGrid3, so the grids
' that later handlers read match the stored data. State is shared through form fields such as
' wFCal, wControleGrid, wdados, wdesconto and L. The mail account settings come from Login.
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    Private Sub btnCred_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCred.Click
        Dim wresp As Integer
        Dim wqtd As String
        Dim waltcred As String
        wresp = MessageBox.Show("Deseja Utilizar o Credito do Cliente para este Pedido? " & txtPedido.Text, txtNome.Text, MessageBoxButtons.YesNo)
        If wresp = vbYes Then
            ' Disabled before any work so the credit can't be applied twice from this screen. An
            ' exception below is shown, and the button stays disabled.
            btnCred.Enabled = False
            wqtd = 0
            waltcred = 0
            ' When the credit covers the whole total, the discount is one cent less than the total
            ' and the full total is deducted from credit. For example, credit 150 and total 100
            ' give a discount of 99.99 and a deduction of 100. Otherwise both equal the credit:
            ' credit 40 and total 100 give a discount of 40 and a deduction of 40.
            If CDbl(lblCredito.Text) >= CDbl(lblTotalNota.Text) Then
                wqtd = lblTotalNota.Text - 0.01
                waltcred = CDbl(lblTotalNota.Text)
            Else
                wqtd = CDbl(lblCredito.Text)
                waltcred = CDbl(lblCredito.Text)
            End If

            Try

                ' wqtd holds the number as text in the current culture, so a comma-decimal culture
                ' gives "99,99". Dots are removed first, then the comma becomes a dot, giving
                ' "99.99" for ClnVendas.
                Dim wrepqtd As String = wqtd

                '--- desfaz desconto por item e dar desconto por Nota
                Dim NDesc As New ClnVendas
                wrepqtd = Replace(wrepqtd, ".", "", 1, -1, CompareMethod.Binary)
                wrepqtd = Replace(wrepqtd, ",", ".", 1, -1, CompareMethod.Binary)
                With NDesc
                    '-- Desfaz Desconto
                    .NumPedido = Trim(txtPedido.Text)
                    ' The percentage discount is zeroed and the whole credit amount is sent as a
                    ' value discount on the order.
                    .DescontoP = 0
                    .DescontoV = wrepqtd
                End With
                ' The discount is stored and the grids reloaded before the credit is deducted. If
                ' DescPedido throws, BaixaCred is never reached and the customer's credit is left
                ' untouched.
                NDesc.DescPedido()
                CarregaGrid()
                CarregaGrid2()
                CarregaGrid3()
                '---------------------------------------------------

                waltcred = Replace(waltcred, ".", "", 1, -1, CompareMethod.Binary)
                waltcred = Replace(waltcred, ",", ".", 1, -1, CompareMethod.Binary)
                Dim Alcred As New clnClientes
                With Alcred
                    .cpf_cnpj = mskCPF.Text
                    .Credito = waltcred
                End With
                Alcred.BaixaCred()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Erro")
            End Try

        End If
    End Sub

    Private Sub btnCEP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCEP.Click

        Try
            Dim wresp As Integer = MessageBox.Show("Deseja localizar o Endereço pelo CEP? ", mskCEP.Text, MessageBoxButtons.YesNo)
            If wresp = vbYes Then

                Dim Wcep As String = ""
                Wcep = mskCEP.Text
                ' The hyphen from the mask is removed so that only the digits replace the @cep
                ' placeholder in the query URL.
                Wcep = Replace(Wcep, "-", "", 1, -1, CompareMethod.Binary)

                Try
                    Dim ds As New DataSet
                    Dim conn As String = "http://cep.republicavirtual.com.br/web_cep.php?cep=@cep&formato=xml"
                    conn = conn.Replace("@cep", Wcep)
                    Dim settings As New System.Xml.XmlReaderSettings
                    ' DTD processing is set to Ignore so that the reader does not fail on, or act
                    ' on, a DOCTYPE in the reply.
                    settings.DtdProcessing = System.Xml.DtdProcessing.Ignore
                    Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(conn, settings)
                        ' ReadXml infers the tables from the reply. The address fields are then
                        ' taken from the first row of the first table.
                        ds.ReadXml(reader)
                    End Using
                    ' If the reply has no rows or lacks one of these columns, an exception is
                    ' raised here. The inner Catch shows its message, and any fields already
                    ' filled keep their new values.
                    txtEndereco.Text = ds.Tables(0).Rows(0).Item("logradouro").ToString()
                    txtBairro.Text = ds.Tables(0).Rows(0).Item("bairro").ToString()
                    txtCidade.Text = ds.Tables(0).Rows(0).Item("cidade").ToString()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Erro")
                End Try

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
        End Try

    End Sub

    Private Sub dgv_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.SelectionChanged
        Dim rs As Data.SqlClient.SqlDataReader

        ' Selection changes are handled only while wControleGrid is 1; any other value returns at
        ' once.
        If wControleGrid = 1 Then

        Else
            Exit Sub
        End If

        Try
            ' Column 5 holds the product code, column 2 the description and column 4 the unit
            ' price used by the entry fields.
            txtCodigo.Text = dgv.CurrentRow.Cells(5).Value
            lblDescricao.Text = dgv.CurrentRow.Cells(2).Value
            lblValUni.Text = dgv.CurrentRow.Cells(4).Value

            Dim DCodProd As New ClnProduto
            rs = DCodProd.PesqProd(txtCodigo.Text)
            ' wFCal is a form field. When the product is not found it keeps the calculation form
            ' of the previous selection, and the labels below follow that older value.
            If rs.Read = True Then
                wFCal = rs("formacalculo")
                txtFator1.Text = rs("campo3")
            End If
            rs.Close()
            ' Calculation form "0" hides both factor fields and their labels. Any other value,
            ' including one not listed below, shows them.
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
            ' Forms 3, 4 and 5 share the same captions. A value outside 1 to 6 leaves the captions
            ' as they were. Errors in this handler are caught without a message, so a selection
            ' change never raises a dialog.
            If wFCal = "1" Then
                Label24.Text = "Compr."
                Label25.Text = "Qtd.:"
            Else
                If wFCal = "2" Then
                    Label25.Text = "Tam."
                    Label24.Text = "Medida"
                Else
                    If wFCal = "3" Then
                        Label25.Text = "Tam.Vg"
                        Label24.Text = "Medida"
                    Else
                        If wFCal = "4" Then
                            Label25.Text = "Tam.Vg"
                            Label24.Text = "Medida"
                        Else
                            If wFCal = "5" Then
                                Label25.Text = "Tam.Vg"
                                Label24.Text = "Medida"
                            Else
                                If wFCal = "6" Then
                                    Label25.Text = "Caixa"
                                    Label24.Text = "Qtd.:"

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvItens_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItens.DoubleClick
        ' A quantity can be edited only while the order has items and no payment rows.
        If dgvPgto.RowCount <= 0 And dgvItens.RowCount > 0 Then

        Else
            Exit Sub
        End If
        Dim wqtd2 As String = 0
        Dim waltentpro2 As String = 0
        Dim ValorT As String = ""
        Dim Valor As Object
        Dim info As String
        info = "Informe a Quantidade: "
        Dim xxSeq2 As String
        Dim wprod2 As String
        Dim wdev2 As String
        ' Column 0 is the item sequence that identifies the row to change. Column 1 titles the
        ' prompt, and column 3 (the current quantity) is its default answer.
        xxSeq2 = dgvItens.CurrentRow.Cells(0).Value
        wprod2 = dgvItens.CurrentRow.Cells(1).Value
        wdev2 = dgvItens.CurrentRow.Cells(3).Value
        Valor = InputBox(info, wprod2, wdev2, 200, 200)
        ' Cancelling the InputBox returns an empty string, so nothing is changed.
        If Valor <> "" Then
            Try
                ' The typed text is compared as a number. Zero or a negative value leaves the Try
                ' without saving. Non-numeric text raises an exception, which the empty Catch
                ' ignores.
                If Valor <= 0 Then
                    Exit Try
                End If
                Dim AltQtdItem As New ClnVendas
                '--------------- Calculo da Qtd. a Ser Enviada ao Banco de Dados ----------------
                ValorT = Replace(ValorT, ".", "", 1, -1, CompareMethod.Binary)
                ValorT = Replace(ValorT, ",", ".", 1, -1, CompareMethod.Binary)
                wdev2 = Replace(wdev2, ".", "", 1, -1, CompareMethod.Binary)
                wdev2 = Replace(wdev2, ",", ".", 1, -1, CompareMethod.Binary)
                waltentpro = Replace(waltentpro, ",", ".", 1, -1, CompareMethod.Binary)
                wqtd2 = Replace(wqtd2, ",", ".", 1, -1, CompareMethod.Binary)
                waltentpro2 = Replace(waltentpro2, ",", ".", 1, -1, CompareMethod.Binary)
                With AltQtdItem
                    .NumPedido = Trim(txtPedido.Text)
                    ' The quantity is sent as typed, without the separator conversion used in the
                    ' credit handler.
                    .qtd_prod = Valor
                    .Sequencia = xxSeq2

                End With
                AltQtdItem.AltQtdItem()

                ' The grids are reloaded so they show the new quantity and the totals derived from
                ' it.
                CarregaGrid()
                CarregaGrid2()
                CarregaGrid3()


            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub btnEnviaPed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviaPed.Click
        Dim info, myvalue As Object

        info = "Email do Cliente"
        ' The prompt is prefilled with ww_EmaildoCiente. Cancelling or clearing it stops the send.
        myvalue = InputBox(info, "Confirme o email do Cliente", ww_EmaildoCiente, 350, 250)
        If myvalue <> "" Then

        Else
            MessageBox.Show("Pedido/Orçamento não Enviado", "Opa")
            Exit Sub
        End If

        Dim wDestino As String = myvalue

        Dim wOrigem As String
        Dim wSenha As String
        Dim wSMTP As String
        Dim wAssunto As String
        Dim wAssunto2 As String
        Dim wMensagemHTML As String

        wOrigem = Login.wwwtxtEmail
        ' The password kept in Login is passed through Crypt before it is used as the SMTP
        ' credential.
        wSenha = Crypt(Login.wwwSenhaEmail)
        wSMTP = Login.wwwSerSMTP
        wMensagemHTML = ""
        wAssunto = ""

        wAssunto2 = ""
        wAssunto2 = " "


        Dim wselect As String = " "

        Dim wemail As String

        Dim wcliente As String = Login.wEmpreRazao
        ' wdados is a form field used as the row index for both the item loop and the payment
        ' loop, so it is reset here before the first of them.
        wdados = 0
        ' The same status test chooses "Orçamento" or "Pedido" here and, further down, chooses
        ' between the cash and card values and the list of recorded payments.
        If lblEstatus.Text = "Pedido em Aberto" Or lblEstatus.Text = "*" Then
            wAssunto = "Orçamento N: " & txtPedido.Text
        Else
            wAssunto = "Pedido N: " & txtPedido.Text
        End If

        wMensagemHTML = "<head><title> Detalhamento do Evento </title></head>"
        wMensagemHTML = "<h2> " & Login.wEmpreNome & " </h2>"
        wMensagemHTML = wMensagemHTML & "<br />"
        wMensagemHTML = wMensagemHTML & txtNome.Text & "<br />"
        wMensagemHTML = wMensagemHTML & "------------------------------------------------------------------------------------<br />"
        ' When wPedidoEntr is 1, a full event-location block is written: CPF/CNPJ, address,
        ' district, CEP and notes. Otherwise the address and district go on one line.
        If wPedidoEntr = 1 Then
            wMensagemHTML = wMensagemHTML & "** LOCAL DO EVENTO **" & "<br />"
            wMensagemHTML = wMensagemHTML & " " & "<br />"
            wMensagemHTML = wMensagemHTML & mskCPF.Text & "<br />"

            wMensagemHTML = wMensagemHTML & txtEndereco.Text & "<br />"

            wMensagemHTML = wMensagemHTML & txtBairro.Text & " CEP: " & mskCEP.Text & "<br />"
            wMensagemHTML = wMensagemHTML & " " & "<br />"
            wMensagemHTML = wMensagemHTML & txtObs.Text & "<br />"
            wMensagemHTML = wMensagemHTML & "*================================================*<br />"
        Else
            wMensagemHTML = wMensagemHTML & txtEndereco.Text & "  " & txtBairro.Text & "<br />"
        End If
        wMensagemHTML = wMensagemHTML & "------------------------------------------------------------------------------------<br />"

        ''''''''''''---------------- LISTA DE PRODUTOS CADASTRADOS NESTE EVENTO 
        wMensagemHTML = wMensagemHTML & " Produto<br />"
        wMensagemHTML = wMensagemHTML & " Qtd Unid PUnit     PTotal<br />"
        wMensagemHTML = wMensagemHTML & "------------------------------------------------------------------------------------<br />"

        While wdados <= dgvItens.RowCount - 1
            L = L + 1

            Dim wseqped As String = ""
            Dim wdescricao_do_produto As String = ""
            Dim wcodigo_do_produto As String = ""
            Dim wqtd_produto As String = ""
            Dim wunid_medida As String = ""
            Dim wpreco_unitario As String = ""
            Dim wprotot As String = ""
            Dim wentrega As String = ""
            Dim ws As String = ""
            Dim wdescRecbo As String = ""

            wseqped = dgvItens.Rows(wdados).Cells(0).Value
            wdescricao_do_produto = dgvItens.Rows(wdados).Cells(1).Value
            wcodigo_do_produto = dgvItens.Rows(wdados).Cells(2).Value
            wqtd_produto = dgvItens.Rows(wdados).Cells(3).Value
            wunid_medida = dgvItens.Rows(wdados).Cells(4).Value
            wpreco_unitario = dgvItens.Rows(wdados).Cells(5).Value
            wprotot = dgvItens.Rows(wdados).Cells(6).Value
            wentrega = dgvItens.Rows(wdados).Cells(9).Value
            wdescRecbo = dgvItens.Rows(wdados).Cells(7).Value
            ws = dgvItens.Rows(wdados).Cells(8).Value
            '------ Produto
            Dim xr As String

            xr = wdescricao_do_produto

            ' Descriptions are cut to 54 characters. A negative quantity marks the item as a
            ' return or exchange.
            If xr.Length > 54 Then
                xr = xr.Substring(0, 54)
            End If
            If wqtd_produto < 0 Then
                wMensagemHTML = wMensagemHTML & xr & " Dev./Troca" & "<br />"
            Else
                wMensagemHTML = wMensagemHTML & xr & "<br />"
            End If

            '------ Qtd. val.Unid. Val.Total 
            wMensagemHTML = wMensagemHTML & wqtd_produto & " " & wcodigo_do_produto & " " & FormatCurrency(CDbl(wunid_medida), 2) & " " & _
                                                        FormatCurrency(CDbl(wprotot), 2) & "<br />"
            ' Column 5 is printed as a discount only when it is positive. The line above prints
            ' the quantity, column 2, and columns 4 and 6 formatted as currency.
            If wpreco_unitario > 0 Then
                wMensagemHTML = wMensagemHTML & "Desc. " & wpreco_unitario & "<br />"
            End If
            ' ------------------------- Observações do Produto
            If wentrega.Length > 35 Then
                wMensagemHTML = wMensagemHTML & wentrega.Substring(0, 35) & "<br />"
            Else
                If wentrega.Length > 1 Then
                    wMensagemHTML = wMensagemHTML & wentrega & "<br />"
                End If
            End If

            ' -------------------------------- Verificando se tem Saldo em Espera de Entrega do Produto
            If ws = "E" Then
                wMensagemHTML = wMensagemHTML & "...Saldo em Espera **** " & "<br />"
            End If
            '------------------------------------ LISTA AS DATAS DAS ENTREGAS SE HOUVER PARA O PRODUTO
            Dim DRls As Data.SqlClient.SqlDataReader

            Dim DEL10 As New ClnEntregas
            ' The deliveries for the whole order are read again for every item. Only rows whose
            ' seqped matches this item's column 0 are listed, and only when the column 2 text is
            ' longer than one character.
            DRls = DEL10.ListEntregas(txtPedido.Text)
            While DRls.Read = True
                If DRls("seqped") = wseqped Then
                    If wcodigo_do_produto.Length > 1 Then
                        wMensagemHTML = wMensagemHTML & "     * " & DRls("qtd") & " " & wcodigo_do_produto & " " & DRls("motorista") & " -> " & DRls("data") & "<br />"

                    End If
                End If
            End While
            ' The reader is closed before the next item opens a new one through ListEntregas.
            DRls.Close()
            ''''''''''''''''''''''--------------------------- Detalha as Entregas RESTANTES do Item DE PEDIDO

            If wdescRecbo > 0 Then
                wMensagemHTML = wMensagemHTML & "            ------------------------------" & "<br />"
                If wdescRecbo <> wqtd_produto Then
                    wMensagemHTML = wMensagemHTML & "            Resta.. " & (wqtd_produto - wdescRecbo).ToString & "  " & wcodigo_do_produto & "<br />"
                Else
                    wMensagemHTML = wMensagemHTML & "            Retirado Total  " & "<br />"
                End If


            End If
            wdados = wdados + 1
        End While
        '------------------- Pega o Total do PEDIDO
        Dim wvv As String
        Dim wdd As String
        ' Label16 supplies the order total and Label10 the order-level discount. The discount is
        ' shown only when it is positive.
        wvv = Label16.Text
        wvv = CDbl(wvv)
        wdd = Label10.Text
        wdd = CDbl(wdd)
        wMensagemHTML = wMensagemHTML & "------------------------------------------------------------------------------------<br />"
        If Val(wdd) > 0 Then
            wMensagemHTML = wMensagemHTML & "TOTAL.." & (FormatCurrency(CDbl(wvv), 2)) & " Desc. S/Pedido." & (FormatCurrency(CDbl(wdd), 2)) & "<br />"
        Else
            wMensagemHTML = wMensagemHTML & "TOTAL.." & (FormatCurrency(CDbl(wvv), 2)) & "<br />"
        End If
        wMensagemHTML = wMensagemHTML & "------------------------------------------------------------------------------------<br />"
        '------------------------------------ LISTA AS FORMAS DE PGTO. DO PEDIDO
        If lblEstatus.Text = "Pedido em Aberto" Or lblEstatus.Text = "*" Then
            Dim DPGT1 As New ClnFormaPgt
            Dim DRlist As Data.SqlClient.SqlDataReader
            ' The discount percentage of payment form "1" gives the cash value, falling back to 0
            ' when that form is not found. For example, a total of 200 with 5 percent gives 190.
            ' The card value is the full total.
            DRlist = DPGT1.PesqForma("1")
            If DRlist.Read = True Then
                wdesconto = DRlist("desconto")
            Else
                wdesconto = 0
            End If
            DRlist.Close()
            wMensagemHTML = wMensagemHTML & "<br />"
            wMensagemHTML = wMensagemHTML & "Vl. Pgto Ato.. " & (FormatCurrency(Label16.Text - (Label16.Text * (wdesconto / 100)), 2)) & "<br />"

            wMensagemHTML = wMensagemHTML & "<br />"
            wMensagemHTML = wMensagemHTML & "Vl. Pgto Cartão.. " & (FormatCurrency(CDbl(Label16.Text), 2)) & "<br />"

            wMensagemHTML = wMensagemHTML & "<br />"
            wMensagemHTML = wMensagemHTML & "<br />"
        Else
            wdados = 0
            ' For other statuses, each payment row prints its column 1 name and its column 2 value
            ' as currency.
            While wdados <= dgvPgto.RowCount - 1
                L = L + 1

                Dim wpgto3 As String = ""
                Dim wvalor4 As String = ""
                Dim wdata3 As String = ""

                wpgto3 = dgvPgto.Rows(wdados).Cells(1).Value
                wvalor4 = dgvPgto.Rows(wdados).Cells(2).Value
                wdata3 = dgvPgto.Rows(wdados).Cells(3).Value

                wMensagemHTML = wMensagemHTML & wpgto3 & "  " & (FormatCurrency(CDbl(wvalor4), 2)) & "<br />"

                wdados = wdados + 1
            End While
            wMensagemHTML = wMensagemHTML & "<br />"
        End If

        wMensagemHTML = wMensagemHTML & "Atendido por.. " & lblAtende.Text & "<br />"

        wMensagemHTML = wMensagemHTML & " " & "<br />"
        wMensagemHTML = wMensagemHTML & " " & "<br />"
        wMensagemHTML = wMensagemHTML & "_________________________________________" & "<br />"
        wMensagemHTML = wMensagemHTML & "Exemplo Sistemas Comerciais S.A." & "<br />"

        Dim MyMailMessage As New System.Net.Mail.MailMessage()

        ' Both addresses are wrapped in angle brackets before MailAddress parses them.
        MyMailMessage.From = New System.Net.Mail.MailAddress("<" & wOrigem & ">")
        MyMailMessage.To.Add("<" & wDestino & ">")
        MyMailMessage.Priority = Net.Mail.MailPriority.Normal
        MyMailMessage.IsBodyHtml = True
        MyMailMessage.Subject = wAssunto

        MyMailMessage.Body = "<b>" & wMensagemHTML & "</b>"
        ' Subject and body are sent as ISO-8859-1, which carries the accented Portuguese text.
        MyMailMessage.SubjectEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
        MyMailMessage.BodyEncoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

        Dim SmtpClient As New System.Net.Mail.SmtpClient(Login.wwwSerSMTP) 'Url envio

        SmtpClient.Credentials = New System.Net.NetworkCredential(wOrigem, wSenha)
        SmtpClient.EnableSsl = True
        SmtpClient.Port = Login.wwwtxtPorta
        ' Timeout is in milliseconds, so the send may wait up to 200 seconds.
        SmtpClient.Timeout = 200000

        Try

            SmtpClient.Send(MyMailMessage)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro no Envio")
            MyMailMessage.Dispose()
            Exit Sub
        End Try
        MyMailMessage.Dispose() ' Libera a memória intensamente

        MessageBox.Show("Pedido/Orçamento Enviado com Sucesso", "Muito Bom...")
    End Sub

    ''' <summary>
    ''' Characters with a code below 128 are shifted up by 128 and those above 128 are shifted down
    ''' by 128. Applying it twice therefore returns those characters to their original values.
    ''' </summary>
    Public Function Crypt(ByVal Text As String) As String
        Dim i As Integer
        Dim letra_a As String = ""
        For i = 1 To Len(Text)
            If Asc(Mid(Text, i, 1)) < 128 Then
                letra_a = Asc(Mid(Text, i, 1)) + 128
            ElseIf Asc(Mid(Text, i, 1)) > 128 Then
                letra_a = Asc(Mid(Text, i, 1)) - 128
            End If
            ' The Mid statement replaces the character in place. Text is ByVal, so the caller's
            ' variable is not altered.
            Mid(Text, i, 1) = Chr(letra_a)
        Next
        Return Text
    End Function

    Private Sub txtValPro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValPro.KeyPress
        ' Any key in this field turns it pink. Enter also turns txtObservacao pink and moves focus
        ' to it.
        txtValPro.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True 'Impede o bip natural do Enter
            ' An empty value becomes 0 before focus leaves, so later numeric reads of the field
            ' have a number.
            If txtValPro.Text = "" Then
                txtValPro.Text = 0
            End If
            txtObservacao.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If

        ' A dot is turned into a comma before the duplicate check. This way a typed dot is also
        ' blocked when the text already holds a comma, and the field keeps one decimal comma.
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If

        If e.KeyChar = "," And InStr(txtValPro.Text, ",") <> 0 Then
            e.KeyChar = ""
        End If

    End Sub

End Class
