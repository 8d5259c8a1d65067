' Handles a sales order form: it fills payment-form choices on load, cancels an order, deletes an
' item, prints a proposal and moves focus through the customer fields on Enter. Printing starts in
' the print button handler, which clears the class-level counters wdados, L and paginaAtual and
' calls Print. The PrintPage handler then draws everything from the form's controls and from the
' grids dgvItens and dgvPgto onto one page. Cancelling and item deletion go through ClnVendas, and
' payment-form lookups go through ClnFormaPgt. All of them use the order number in txtPedido as
' the key.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only users whose Login.wAcesso is 5 or more see the cancel, discount and alter buttons; for
    ''' anyone else they stay hidden while this form is open.
    ''' </summary>
    Private Sub Pedido_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Login.wAcesso < 5 Then
            btnCancelar.Visible = False
            btnDesconto.Visible = False
            btnAlterar.Visible = False
        End If

        ' Setting SelectedIndex to 0 needs cmbCPF to hold at least one item already, otherwise it
        ' raises ArgumentOutOfRangeException.
        cmbCPF.SelectedIndex = 0

        ' Totals, paid amount, order number and both factors start at zero; 0 in txtPedido is also
        ' the value the cancel handler writes back.
        lblTotalNota.Text = 0
        lblPago.Text = 0
        txtValPago.Text = 0
        txtPedido.Text = 0

        txtFator1.Text = 0
        txtFator2.Text = 0

        txtEvento.Clear()

        txtPedido.Focus()
        CarregaGrid()
        CarregaGrid3()
        CarregaGrid4()

        Dim wFrPt As New ClnFormaPgt

        ' Payment forms are listed with an empty filter argument, and the reader is read through
        ' once and closed before the combo index is set.
        Dim rs As SqlDataReader = wFrPt.ListarForma("")

        cmbForma.Items.Clear()

        While rs.Read
            ' Only rows with estatus "A" and tipoforma "V" are offered, each shown as code, two
            ' spaces, then name, so code 3 named Dinheiro appears as "3  Dinheiro".
            If rs("estatus") = "A" And rs("tipoforma") = "V" Then
                cmbForma.Items.Add(rs("codigo") & "  " & rs("forma"))
            End If
        End While
        rs.Close()
        ' If no row passed the filter the list is empty and this line raises
        ' ArgumentOutOfRangeException.
        cmbForma.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Cancelling is allowed only while dgvPgto shows no payment rows; otherwise the user is told
    ''' to cancel the payments first and nothing is written.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Dim Resp As Integer

        If dgvPgto.RowCount <= 0 Then
            Resp = MessageBox.Show("Deseja Cancelar o Pedido? " + txtPedido.Text, txtNome.Text, MessageBoxButtons.YesNo)
            If Resp = MsgBoxResult.Yes Then
                Dim Rest As New ClnVendas
                ' The order is cancelled first and its payments second, both keyed by the text in
                ' txtPedido; after the success message the number goes back to 0 and the form
                ' closes.
                Rest.CancePedido(txtPedido.Text)
                Rest.CancePgPedido(txtPedido.Text)
                MessageBox.Show("Pedido Cancelado com sucesso", txtPedido.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPedido.Text = 0
                txtPedido.Enabled = True
                txtPedido.Focus()
                Close()
            End If
        Else
            MessageBox.Show("Existem Pagamentos Registrados Neste Pedido. Favor Cancelar os Pagamentos", "Operação não Realizada")
        End If
    End Sub

    ''' <summary>
    ''' wdados, L and paginaAtual are class-level counters that PrintPage also advances, so they are
    ''' cleared before each print.
    ''' </summary>
    Private Sub btnImpPEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpPEnt.Click
        wdados = 0
        L = 0
        paginaAtual = 1

        Dim resposta As Integer
        resposta = MessageBox.Show("Deseja Imprimir a Proposta? " + txtPedido.Text, txtNome.Text, MessageBoxButtons.YesNo)
        If resposta = MsgBoxResult.Yes Then
            ' A new PrintDocument is built on every print; assigning it to m_PrintDocument1
            ' connects it to the PrintPage handler through that field's Handles clause.
            m_PrintDocument1 = New PrintDocument
            PrintPreviewDialog1.Text = "Vizualizando Impressão"
            ' Landscape is set on the printer's default page settings while the page setup
            ' dialog's settings are set to portrait; both dialogs only receive the document and
            ' are not shown.
            m_PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
            PrintPreviewDialog1.Document = m_PrintDocument1
            PageSetupDialog1.Document = m_PrintDocument1
            PageSetupDialog1.PageSettings.Landscape = False

            ' Print sends the job straight to the printer without preview, and PrintPage runs once
            ' because it sets HasMorePages to False.
            m_PrintDocument1.Print()

        End If
    End Sub

    ''' <summary>
    ''' Draws the whole proposal from the form's controls and grids. XR counts logical rows and is
    ''' checked against TextTopMargin, the number of fonteEmpresa lines that fit in the margin
    ''' height less 11, so with a margin height of 900 and a font height of 15 that gives 60 - 11 =
    ''' 49 rows. Each row loop stops at that budget, and rows that do not fit are not printed
    ''' because HasMorePages stays False. linesPerPage is the running Y position, usually moved down
    ''' 20 per row.
    ''' </summary>
    Private Sub m_PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument1.PrintPage
        Dim LineHeight As Single = 0
        Dim linesPerPage As Single = 0
        Dim TextTopMargin As Single = 0
        Dim posicao As Integer = 0
        Dim wx As Integer = 0

        'Coluna Cabecalho
        Dim LinhaX1 As Single = e.MarginBounds.Left
        Dim LinhaTopo As Single = e.MarginBounds.Top + 100
        Dim LinhaDireit As Single = e.MarginBounds.Right
        Dim LinhaBot As Single = e.MarginBounds.Bottom - 10

        '===================================================================='

        Dim wNL As String = 1

        '-------------------------------------------------------------------'
        'Dados do Grid

        Dim wVendedor As String
        Dim wItemSeq As String
        Dim wProduto As String
        Dim wDescri As String
        Dim wValUni As String
        Dim wQuant As String
        Dim wValTot As String
        Dim wEvento As String
        Dim wVenc As String


        Dim wLinha, Tot, qtParcela, w, T As String
        Dim Wqtpagto As Integer

        'Coluna Cabecalho
        Dim x1 As Single = 0
        Dim y1 As Single = 0
        Dim fonteEmpresa As Font
        Dim fonteTitulo As Font
        Dim reportFont As Font
        Dim Reportfont2 As System.Drawing.Font
        Dim wFont As System.Drawing.Font


        Dim rs2 As SqlDataReader
        Dim wCNPJ As String
        Dim wUF As String = "SP"
        Dim rsEmpresa As SqlDataReader

        Dim Pen As New System.Drawing.Pen(Color.Black, 1)
        Dim XR As Integer = 0
        Dim XL As Integer = 0
        Dim LL As Integer
        Dim NL As String = 1
        Dim LD As Integer = 1
        Dim CB As Integer = 1
        Dim wNota1, wNota2, wSerie, wRecibo As String
        Dim wProxHoras As Integer
        Dim wProxData As Date
        Dim wEmitidoEm As String
        Dim wEndPag As String
        Dim rsParcela As SqlDataReader
        Dim Codigo As String
        Dim wCheque As String

        Reportfont2 = New Font("Tahoma", 9, FontStyle.Bold)
        wFont = New Font("Lucida Calligraphy", 14, FontStyle.Bold)
        fonteTitulo = New Font("Tahoma", 12, FontStyle.Bold)
        reportFont = New Font("Tahoma", 8)
        fonteEmpresa = New Font("Tahoma", 9)
        Dim wFonte8N As Font = New Font("Tahoma", 8, FontStyle.Italic)

        XR = 0

        ' linesPerPage starts as Y 30 measured from the page top rather than the margin, and it
        ' only grows; each header line below adds 20 or 30.
        linesPerPage = 30

        'CABECALHO EMISSORES

        While NL < 3
            ' This block runs twice, for NL 1 and 2, comparing and incrementing the string NL as a
            ' number. The second copy is drawn below the first because linesPerPage is never
            ' reset. XR is not reset either, so the second copy only gets whatever row budget the
            ' first left.
            e.Graphics.DrawString(Login.wEmpreNome, wFont, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            linesPerPage = linesPerPage + 30
            e.Graphics.DrawString(Login.wEmpEnder.ToUpper, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString(Login.wEmpBairro & " CEP: " & Login.wEmpCEP, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString(Login.wEmpTel, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())

            linesPerPage = linesPerPage + 50
            Dim LinhaCabeca As Integer
            ' LinhaCabeca is a Y 10 units above the date row; the closing vertical borders at the
            ' end of the block start from it.
            LinhaCabeca = linesPerPage - 10
            e.Graphics.DrawString("Data: " & DtpData.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            e.Graphics.DrawString("Vendedor: ______________", fonteEmpresa, Brushes.Black, LinhaX1 + 210, linesPerPage, New StringFormat())
            XR = XR + 1

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("Cliente: " & txtNome.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            XR = XR + 1

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("CNPJ: " & mskCPF.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            e.Graphics.DrawString("Insc. Est.: " & txtEndereco.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 210, linesPerPage, New StringFormat())
            XR = XR + 1

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("Bairro: " & txtBairro.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            e.Graphics.DrawString("Cidade: " & txtCidade.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 210, linesPerPage, New StringFormat())
            XR = XR + 1

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("CEP: " & mskCEP.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            e.Graphics.DrawString("Estado: SP", fonteEmpresa, Brushes.Black, LinhaX1 + 210, linesPerPage, New StringFormat())
            ' wContato, wCelular and ww_EmaildoCiente are class fields, printed with whatever
            ' values they hold at print time.
            e.Graphics.DrawString("Contato: " & wContato, fonteEmpresa, Brushes.Black, LinhaX1 + 350, linesPerPage, New StringFormat())
            XR = XR + 1

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("Celular: " & wCelular, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            e.Graphics.DrawString("Fone: " & mskTelefone.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 210, linesPerPage, New StringFormat())
            XR = XR + 1

            '===========
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("E-Mail: " & ww_EmaildoCiente, fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())

            e.Graphics.DrawString("Condicao: " & cmbCondicao.Text, fonteEmpresa, Brushes.Black, LinhaX1 + 310, linesPerPage, New StringFormat())
            XR = XR + 2

            linesPerPage = linesPerPage + 20
            e.Graphics.DrawLine(Pen, LinhaX1, LinhaCabeca, LinhaDireit, LinhaCabeca) 'Linhas horizontal

            XR = XR + 1

            linesPerPage = linesPerPage + 20

            'Fim Cabeçalho

            TextTopMargin = e.MarginBounds.Height / fonteEmpresa.GetHeight(e.Graphics) - 11
            'Impressao das Parcelas
            Dim dados, rd As SqlDataReader

            Dim parcela As Integer

            Dim sDateFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
            sDateFormat.Alignment = StringAlignment.Far

            ' Item rows draw cell 3 at +20, cell 1 cut to 30 characters at +160, cell 2 at +430,
            ' then cells 4 and 6 as currency at +470 and +550.
            wdados = 0

            While Not (XR >= TextTopMargin) And wdados <= dgvItens.RowCount - 1
                L = L + 1

                wVendedor = dgvItens.Rows(wdados).Cells(0).Value
                wItemSeq = dgvItens.Rows(wdados).Cells(1).Value
                wProduto = dgvItens.Rows(wdados).Cells(2).Value
                wDescri = dgvItens.Rows(wdados).Cells(3).Value
                wValUni = dgvItens.Rows(wdados).Cells(4).Value
                wQuant = dgvItens.Rows(wdados).Cells(5).Value
                wValTot = dgvItens.Rows(wdados).Cells(6).Value
                wEvento = dgvItens.Rows(wdados).Cells(9).Value
                wEmitidoEm = dgvItens.Rows(wdados).Cells(7).Value

                Dim wItem, NF, X, wSerieNf, wCFOP, wPC, wPN, wDtNF, wVlNF, wDtSai, wEspecie, wVlProd, wVlIPI, wVlBCIt, wValIt, wImp, wVend As String
                Dim wPer As Integer
                Dim wCod, wCD, wCD1 As String
                Dim wNome As String = wItemSeq

                ' Only the cell-1 text is shortened, so a 45-character value prints its first 30
                ' characters.
                If wNome.Length > 30 Then
                    wNome = (wNome.Substring(0, 30))
                End If

                e.Graphics.DrawString(wDescri, fonteEmpresa, Brushes.Black, LinhaX1 + 20, linesPerPage, New StringFormat())
                e.Graphics.DrawString(wNome, fonteEmpresa, Brushes.Black, LinhaX1 + 160, linesPerPage, New StringFormat())
                e.Graphics.DrawString(wProduto, fonteEmpresa, Brushes.Black, LinhaX1 + 430, linesPerPage, New StringFormat())
                e.Graphics.DrawString(FormatCurrency(wValUni), fonteEmpresa, Brushes.Black, LinhaX1 + 470, linesPerPage, New StringFormat())
                e.Graphics.DrawString(FormatCurrency(wValTot), fonteEmpresa, Brushes.Black, LinhaX1 + 550, linesPerPage, New StringFormat())

                ' An event text longer than 2 characters gets its own blue line under the item,
                ' which costs one more XR row and 20 more units of height; shorter text adds
                ' nothing.
                If wEvento.Length > 2 Then
                    XR = XR + 1
                    linesPerPage = linesPerPage + 20
                    e.Graphics.DrawString(wEvento, reportFont, Brushes.Blue, LinhaX1, linesPerPage, New StringFormat())
                End If

                linesPerPage = linesPerPage + 20
                XR = XR + 1
                wdados = wdados + 1
            End While

            XR = XR + 2
            linesPerPage = linesPerPage + 20

            XR = XR + 2
            e.Graphics.DrawString("TOTAL...", fonteEmpresa, Brushes.Black, LinhaX1 + 450, linesPerPage, New StringFormat())
            ' The total comes from lblTotalNota as it is shown on screen, not from the printed
            ' rows, so it also covers rows that were cut off by the budget.
            e.Graphics.DrawString(FormatCurrency(lblTotalNota.Text), Reportfont2, Brushes.Black, LinhaX1 + 530, linesPerPage, New StringFormat())


            ' wdados and L are reset so that the due-date loop reads dgvPgto from its first row.
            wdados = 0
            L = 0

            XR = XR + 2
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawString("Vencimento:", fonteEmpresa, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
            ' Each payment row prints only its cell-1 text under "Vencimento:", one line each,
            ' within the same row budget.
            While Not (XR >= TextTopMargin) And wdados <= dgvPgto.RowCount - 1
                L = L + 1

                wVendedor = dgvPgto.Rows(wdados).Cells(0).Value
                wVenc = dgvPgto.Rows(wdados).Cells(1).Value
                wItemSeq = dgvPgto.Rows(wdados).Cells(2).Value

                linesPerPage = linesPerPage + 20
                e.Graphics.DrawString(wVenc, reportFont, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
                XR = XR + 1
                wdados = wdados + 1
            End While

            'Aqui as 3 Parcelas ao lado das Condições

            Dim Cliente, FormaPagto, FPagto, FatorPer, CondPag, BancoAg As String
            Dim wData, wEmissao, wVencto, wVencto1, vVencVista As String
            Dim wEmitido, Conta As String
            Dim wDias As Integer

            Dim wParc1 As String = ""
            Dim wFormaParc As String = ""
            Dim wParc2 As String = ""
            Dim wVParc1, wVParc2 As Double
            Dim wNVal1 As String = ""
            Dim wVal, wParc1a, wParc2a As String
            Dim wDias1 As String = ""
            Dim wData1 As String = 0
            Dim wParc As String = ""

            Dim t1 = 0

            Dim Parc1 As String = "0"
            Dim Parc2 As String = "0"
            Dim Parc3 As String = "0"
            Dim Parc4 As String = "0"
            Dim Parc5 As String = "0"
            Dim Parc6 As String = "0"
            Dim Parc7 As String = "0"
            Dim Parc8 As String = "0"
            Dim Parc9 As String = "0"
            Dim Parc10 As String = "0"
            Dim wPedido As String = "0"

            Dim wstrData As String = DtpData.Text
            Dim wValEntr As String = ""
            Dim wCotacao As String = ""
            Dim wCotacao1 As String = ""
            Dim wValor As String = ""
            Dim wTaxaCart As String = 0
            ' Blank slots, for no payment row or a payment form not found.
            Dim wCartao As String = Space(40)
            Dim wCodRecto As String = ""
            Dim qtd_p As Integer = 0

            ' Card terms come from the payment row currently selected in dgvPgto, not from every
            ' payment. Cell 2 is the value and cell 5 is the form key; with no payment row there
            ' are no instalments.
            If dgvPgto.CurrentRow IsNot Nothing Then
                ' wVal keeps the grid's text form and is later given to CDbl, which reads it using
                ' the current culture's separators.
                wVal = dgvPgto.CurrentRow.Cells(2).Value
                wCotacao1 = dgvPgto.CurrentRow.Cells(2).Value

                ' The value becomes a dot decimal: "1.234,56" turns into "1234,56" and then
                ' "1234.56".
                wCotacao1 = Replace(wCotacao1, ".", "")
                wCotacao1 = Replace(wCotacao1, ",", ".")

                Dim rsTaxas As New ClnFormaPgt
                ' The selected row's cell 5 is the lookup key. On a hit, credito padded with seven
                ' spaces becomes the slot string, taxa the fee percentage, and disporc goes into
                ' wCodRecto. On a miss the blank defaults remain and no instalments print.
                Dim rsTx As SqlDataReader = rsTaxas.PesqForma(dgvPgto.CurrentRow.Cells(5).Value)
                If rsTx.Read = True Then
                    wCartao = rsTx("credito") & "       "
                    wTaxaCart = rsTx("taxa")
                    wCodRecto = rsTx("disporc")
                End If
                rsTx.Close()
            End If

            ' wCartao is read as ten 3-character slots at offsets 0, 4, 8 up to 36, each holding a
            ' day count, and every non-blank slot adds one to Hpagamento. Offsets 0 to 32 fill
            ' Parc2 to Parc10 and offset 36 fills Parc1. Each Substring call needs wCartao to be
            ' at least 39 characters long. For example, credito "030 060" gives "030" and "060"
            ' and a count of 2.
            Dim Hpagamento As Integer = 0
            If Trim(wCartao.Substring(0, 3)).Length > 0 Then
                Parc2 = wCartao.Substring(0, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(4, 3)).Length > 0 Then
                Parc3 = wCartao.Substring(4, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(8, 3)).Length > 0 Then
                Parc4 = wCartao.Substring(8, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(12, 3)).Length > 0 Then
                Parc5 = wCartao.Substring(12, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(16, 3)).Length > 0 Then
                Parc6 = wCartao.Substring(16, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(20, 3)).Length > 0 Then
                Parc7 = wCartao.Substring(20, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(24, 3)).Length > 0 Then
                Parc8 = wCartao.Substring(24, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(28, 3)).Length > 0 Then
                Parc9 = wCartao.Substring(28, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(32, 3)).Length > 0 Then
                Parc10 = wCartao.Substring(32, 3)
                Hpagamento = Hpagamento + 1
            End If

            If Trim(wCartao.Substring(36, 3)).Length > 0 Then
                Parc1 = wCartao.Substring(36, 3)
                Hpagamento = Hpagamento + 1
            End If

            Dim wVnc As Integer = 0
            Dim wTt As Integer
            Dim xbc As Integer = 1

            ' xbc runs from 1 to Hpagamento and picks slots in the order Parc2 to Parc10 and then
            ' Parc1; a Parc still holding "0" converts to day 0.
            While Not (XR >= TextTopMargin) And xbc <= Hpagamento
                wVencto = wVal

                Select Case xbc
                    Case 1
                        wVnc = Parc2
                    Case 2
                        wVnc = Parc3
                    Case 3
                        wVnc = Parc4
                    Case 4
                        wVnc = Parc5
                    Case 5
                        wVnc = Parc6
                    Case 6
                        wVnc = Parc7
                    Case 7
                        wVnc = Parc8
                    Case 8
                        wVnc = Parc9
                    Case 9
                        wVnc = Parc10
                    Case 10
                        wVnc = Parc1
                End Select

                ' Every instalment gets the same amount: the value less the fee percentage, split
                ' evenly. With wVal 1000, taxa 3 and two slots, that is (1000 - 30) / 2 = 485.
                wVencto = (CDbl(wVal) - (CDbl(wVal) * (wTaxaCart / 100))) / Hpagamento

                linesPerPage = linesPerPage + 20

                ' The due date is the order date in DtpData plus the slot's day count, so slot
                ' "030" prints the date 30 days after the order.
                e.Graphics.DrawString(DtpData.Value.AddDays(wVnc), reportFont, Brushes.Black, LinhaX1 + 10, linesPerPage, New StringFormat())
                e.Graphics.DrawString(FormatCurrency(wVencto), reportFont, Brushes.Black, LinhaX1 + 130, linesPerPage, New StringFormat())


                XR = XR + 1
                wdados = wdados + 1

                xbc = xbc + 1
            End While


            '-----------------------------'Menu FDM-------------------------------------------'

            TextTopMargin = e.MarginBounds.Height / fonteEmpresa.GetHeight(e.Graphics) - 9
            ' The closing block draws a short rule from X 100 to 300, then vertical borders at X
            ' 100 and at the right margin running from LinhaCabeca down to the current Y, then a
            ' full-width rule. It then adds 60 units of space before the next copy.
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawLine(Pen, 100, linesPerPage, 300, linesPerPage)
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawLine(Pen, 300, linesPerPage, 300, linesPerPage)

            XR = XR + 2
            linesPerPage = linesPerPage + 20
            e.Graphics.DrawLine(Pen, 100, LinhaCabeca, 100, linesPerPage)
            e.Graphics.DrawLine(Pen, LinhaDireit, LinhaCabeca, LinhaDireit, linesPerPage)

            e.Graphics.DrawLine(Pen, LinhaX1, linesPerPage, LinhaDireit, linesPerPage) 'Linhas horizontal
            XR = XR + 2
            linesPerPage = linesPerPage + 60

            ' Ends one copy; the second pass draws the header, items, due dates and instalments
            ' again below it.
            NL = NL + 1
        End While

        ' A fixed footer text is drawn once, after both copies, 10 units above LinhaBot.
        e.Graphics.DrawString("Exemplo Sistemas Ltda.", reportFont, Brushes.Black, LinhaX1, LinhaBot - 10, New StringFormat())
        XR = XR + fonteEmpresa.GetHeight(e.Graphics)
        XR = XR + 1


        ' Always False, so the whole proposal has to fit on this one page.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Removes the selected item, reloads the grids, then writes the order header again with the
    ''' total now shown on screen.
    ''' </summary>
    Private Sub btnExcluir_Click(sender As System.Object, e As System.EventArgs) Handles btnExcluir.Click
        Dim Erro As String
        Dim wTotNota As String
        ' The key is cell 0 of the current item row and also serves as the caption of the message
        ' boxes.
        Dim chave As String = dgvItens.CurrentRow.Cells(0).Value
        Dim tipo As String = dgvItens.CurrentRow.Cells(10).Value
        Dim qtd As String = dgvItens.CurrentRow.Cells(3).Value
        Try
            Dim resposta As Integer
            resposta = MessageBox.Show("Deseja excluir o Item? " & dgvItens.CurrentRow.Cells(1).Value, chave, MessageBoxButtons.YesNo)

            If resposta = MsgBoxResult.Yes Then
                Dim Rst As New ClnVendas
                With Rst
                    .NumPedido = txtPedido.Text
                    .Sequencia = chave
                End With
                ' The item and its delivery entry are both removed by sequence within the order
                ' number, and the grids are reloaded before lblTotalNota is read below.
                Rst.ExcluirItem()
                Rst.ExcItemEntrega()
                CarregaGrid()
                CarregaGrid2()
                CarregaGrid3()

                wTotNota = lblTotalNota.Text

                ' The total is changed from grouped comma form to a dot decimal, so "1.234,56"
                ' becomes "1234.56" before it is given to valor.
                wTotNota = Replace(wTotNota, ".", "")
                wTotNota = Replace(wTotNota, ",", ".")

                ' The header is rewritten with fixed flags: Cond_Ped "E", TipoPedido "N" and
                ' Disponivel "D", a blank delivery address, bairro and CEP, and the delivery date
                ' formatted as dd/MM/yyyy.
                Dim wD As String = "D"
                Dim rs As New ClnVendas
                With rs
                    .valor = wTotNota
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
                    .Cond_Ped = "E"
                    .TipoPedido = "N"
                    .Observacao = txtObs.Text
                    .Disponivel = wD
                End With
                rs.Alterar()
                MessageBox.Show("Registro excluído com sucesso", chave, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure during confirmation, deletion, reload or save shows this one generic
            ' message, and steps that already ran are not undone here.
            MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
        End Try

    End Sub

    Private Sub txtNome_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        ' Enter-key chain: every keystroke paints this box pink. Enter is swallowed and a Tab is
        ' sent so that focus follows tab order, and the next box is painted ahead of time. An
        ' empty name keeps focus here.
        txtNome.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            If txtNome.Text.Length < 1 Then
                txtNome.Focus()
            Else
                mskTelefone.BackColor = Color.Pink
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    Private Sub txtEndereco_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndereco.KeyPress
        txtEndereco.BackColor = Color.Pink

        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            txtBairro.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtBairro_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBairro.KeyPress
        ' Unlike the neighbouring handlers, this one paints only its own box before sending Tab.
        txtBairro.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtCidade_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCidade.KeyPress
        txtCidade.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            mskCEP.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub mskCEP_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles mskCEP.KeyPress
        mskCEP.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            ' An empty CEP keeps focus. Otherwise a Yes/No box shows the planned delivery date,
            ' and focus moves on to the next field whichever button is pressed.
            If mskCEP.Text.Length < 1 Then
                mskCEP.Focus()
            Else
                Dim Resp As Integer
                Resp = MessageBox.Show("A Entrega esta sendo Programada para " & dtpDatEntrega.Text, " Cliente: " & txtNome.Text, MessageBoxButtons.YesNo)
                txtObs.BackColor = Color.Pink
                SendKeys.Send("{TAB}")
            End If
        End If
    End Sub

    Private Sub mskTelefone_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles mskTelefone.KeyPress
        mskTelefone.BackColor = Color.Pink
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            ' After the phone number, mskCPF is painted as the next box before Tab moves focus to
            ' it.
            mskCPF.BackColor = Color.Pink
            SendKeys.Send("{TAB}")
        End If
    End Sub

End Class
