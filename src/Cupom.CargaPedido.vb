' Loads a stored sales order into a form that prepares an electronic invoice (NF-e) and shows the
' issuer, buyer, items and approximate tax. On load it fills the issuer header from Login, reads
' the next invoice number and mode, fills the grids and shows the reason text from the current
' return XML. Enter in the order box loads the order, its items, discounts and tax note; Enter in
' the CPF/CNPJ box then loads the buyer's record. Both key paths reset wvisualizaPDF and the
' Validar button, so the validation state starts over. The helpers at the end split text, decode
' Base64, read a file and pick a file.
Imports System.IO
Imports System.IO.File
Imports System.Text
Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds what the Epson interface returns on closing the port; a value of 1 means success,
    ''' compared through implicit conversion.
    ''' </summary>
    Public ret As String

    ''' <summary>
    ''' Fills the order status grid. wpedi.Data gets the final date and the call gets the initial
    ''' date, both as dd/MM/yyyy. Columns are sized by name and aligned by index, and column 4 keeps
    ''' its default alignment.
    ''' </summary>
    Private Sub CarregaGrid3()
        Dim wpedi As New ClnVendas
        wpedi.Data = Format(dtpDataImpF.Value, "dd/MM/yyyy")
        dgvPedidos.DataSource = wpedi.LstStatusPedido(Trim(Format(dtpDataImpI.Value, "dd/MM/yyyy"))).Tables(0)
        dgvPedidos.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgvPedidos.Columns("Pedido").Width = 70
        dgvPedidos.Columns("TP").Width = 30
        dgvPedidos.Columns("Impresso").Width = 30
        dgvPedidos.Columns("valor").DefaultCellStyle.Format = "C2"
        dgvPedidos.Columns("valor").Width = 80
        dgvPedidos.Columns("Nome").Width = 70
        dgvPedidos.Columns("Data").Width = 70
        dgvPedidos.Columns("NFe").Width = 100
        dgvPedidos.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvPedidos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvPedidos.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvPedidos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvPedidos.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        ' Totals only rows whose column 3 is "I" from column 2. For example, 10.00 "I", 5.00 blank
        ' and 2.50 "I" give 12.50, shown as currency. wdados is a shared counter that the other
        ' loops also reuse.
        wdados = 0
        Label9.Text = 0
        Do While wdados <= dgvPedidos.RowCount - 1
            If CStr(dgvPedidos.Rows(wdados).Cells(3).Value) = "I" Then
                Label9.Text += dgvPedidos.Rows(wdados).Cells(2).Value
            End If
            wdados = wdados + 1
        Loop
        Label9.Text = FormatCurrency(Label9.Text, 2)
    End Sub

    Private Sub Cupom_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtNumNfe.Clear()
        txtProtAutorizacao.Clear()
        txtMotCancelamento.Clear()
        txtTroco.Text = 0
        txtDescPed.Text = 0
        Label28.Text = "CNPJ: " + Login.wEmpreCnpj
        Label30.text = Login.wEmpreRazao
        Label31.Text = Login.wEmpEnder
        Label32.Text = "Bair. " + Login.wEmpBairro
        Label33.Text = "Mun. " + Login.wEmpMunicipio
        Label34.Text = "CEP: " + Login.wEmpCEP
        Label35.Text = "Tel.. " + Login.wEmpTel
        Label36.Text = "IE.." + Login.wEmpreIE
        Label37.Text = "IM.. " + Login.wEmpreIM
        Label38.Text = "CNEA.. " + Login.wEmpCNAE
        txtNumNota.Text = 0
        lblCondNFe.Text = "2 - Homologação"
        ' The next invoice number is the stored NumNFe plus one, e.g. 120 gives 121. With no row
        ' the number stays 0 and the mode label keeps its default. Any failure shows the message
        ' and loading goes on.
        Try
            Dim wEmpresa As New ClnVendas
            Dim readempre As SqlClient.SqlDataReader = wEmpresa.VerifiEmp("")
            If readempre.Read = True Then
                txtNumNota.Text = readempre("NumNFe") + 1
                lblCondNFe.Text = readempre("modonfe")
            End If
            readempre.Close()
        Catch ex As Exception
            MessageBox.Show("Acesso negado..")
        End Try

        ' Only access levels above 3 show GroupBox2, unlock the date pickers and show the Label9
        ' total. Lower levels leave Label9 as it was.
        If Val(Login.wAcesso) > 3 Then
            GroupBox2.Visible = True
            dtpDataImpI.Enabled = True
            dtpDataImpF.Enabled = True
            Label9.Visible = True
        Else
            GroupBox2.Visible = False
            dtpDataImpI.Enabled = False
            dtpDataImpF.Enabled = False
        End If
        cmbCPF_CNPJ.SelectedIndex = 0
        cmbIndPres.SelectedIndex = 0
        cmbNatOper.SelectedIndex = 0
        cmbIndPag.SelectedIndex = 0
        cmbTipCont.SelectedIndex = 0
        ' cmbFrete starts on its second item; the other combos start on their first.
        cmbFrete.SelectedIndex = 1
        txtPedido.Text = 0
        txtPedido.Focus()
        btnLPedido.Enabled = True
        ' Both grids load with whatever dates the pickers hold at this point.
        CarregaGrid()
        CarregaGrid3()
        'Carrega DGV de Retorno
        Dim d As DirectoryInfo = New DirectoryInfo(Login.wLocalNFeRet)
        Try
            ' GetFiles returns FileInfo objects, so the grid's columns are FileInfo properties;
            ' the DirectoryName and Name cells read below come from them. A missing folder leaves
            ' the grid unchanged.
            dgvRetorno.DataSource = d.GetFiles("*pro-rec.xml") 'Carregando arquivos com a extensão terminando com pro-rec.xml
        Catch ex As Exception
        End Try
        txtRetornoNFe.Clear()
        Try
            ' The path joins the DirectoryName column as folder and the Name column as file name; any
            ' failure, such as no current row, leaves the reply box empty.
            If System.IO.File.Exists(Trim(dgvRetorno.CurrentRow.Cells("DirectoryName").Value) & "\" & dgvRetorno.CurrentRow.Cells("Name").Value) Then
                ' A missing element anywhere along retConsReciNFe, protNFe, infProt and xMotivo
                ' ends in the empty Catch.
                FTRetorno2.Load(Trim(dgvRetorno.CurrentRow.Cells("DirectoryName").Value) & "\" & dgvRetorno.CurrentRow.Cells("Name").Value)
                txtRetornoNFe.Text = FTRetorno2("retConsReciNFe")("protNFe")("infProt")("xMotivo").InnerText
            End If
        Catch ex As Exception
        End Try
        'Fim do Retorno
    End Sub
    
    ''' <summary>
    ''' Enter runs the load of the order; every key, Enter included, then passes through the filter
    ''' at the end.
    ''' </summary>
    Private Sub txtPedido_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPedido.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Dim wDescP As String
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

            ' An empty entry or "0" skips the lookup and leaves the field disabled until
            ' btnLPedido enables it again. AndAlso stops an empty string from being compared
            ' numerically with 0.
            If txtPedido.Text <> "" AndAlso txtPedido.Text <> 0 Then
                Dim wVendas As New ClnVendas
                Dim readvendas As SqlClient.SqlDataReader = wVendas.PesquisaVenda(txtPedido.Text)
                If readvendas.Read = True Then
                    ' More than 12 characters after trimming picks the CNPJ mask: a 14-digit CNPJ
                    ' takes it and an 11-digit CPF does not.
                    If Trim(readvendas("cpf_cnpj")).Length > 12 Then
                        mskCPF.Mask = "00,000,000/0000-00"
                        cmbCPF_CNPJ.SelectedIndex = 1
                    Else
                        mskCPF.Mask = "000,000,000-00"
                        cmbCPF_CNPJ.SelectedIndex = 0
                    End If
                    txtNome.Text = readvendas("nome")
                    mskCPF.Text = readvendas("cpf_cnpj")
                    dtpData.Text = readvendas("data")
                    wwDescPed = readvendas("descontoval")
                    txtDescPed.Text = wwDescPed
                    If CStr(readvendas("impresso")) = "I" Then
                        lblImpresso.Text = "Cupom Impresso"
                    Else
                        lblImpresso.Text = "------------"
                    End If
                    ' If the NFe column can't be turned into text, such as when it is null, the
                    ' Catch marks the order as free for emission.
                    Try
                        txtChavNFe.Text = readvendas("NFe")
                        lblNFe.Text = "NFe Impressa ou Gerada"
                    Catch ex As Exception
                        txtChavNFe.Text = ""
                        lblNFe.Text = "Livre para Emissão"
                    End Try
                    

                    CarregaGrid()
                    CarregaGrid2()
                    wDescP = 0
                    wdados = 0
                    ' Only items whose column 5 is above zero count; each adds its own discount,
                    ' column 3 times column 4 less column 6, e.g. 2 × 10.00 − 18.00 = 2.00.
                    Do While wdados <= dgvItens.RowCount - 1
                        If dgvItens.Rows(wdados).Cells(5).Value > 0 Then
                            wDescP = wDescP + (CStr(dgvItens.Rows(wdados).Cells(3).Value * dgvItens.Rows(wdados).Cells(4).Value) - CStr(dgvItens.Rows(wdados).Cells(6).Value))
                        End If
                        wdados = wdados + 1
                    Loop
                    wDescP = Format(CDbl(wDescP), "##,##0.00")
                    ' A negative item discount is clamped to zero before the order discount is added.
                    If wDescP < 0 Then wDescP = 0
                    ' Shows the item discounts plus the order discount.
                    txtDesconto.Text = Format(CDbl(wDescP) + CDbl(wwDescPed), "##,##0.00")
                    wdados = 0
                    ' The sum starts from zero: Gerar and Validar leave their own sum in wTotTrib.
                    wTotTrib = 0
                    ' For each item, column 12 gives the NCM and column 6 is multiplied by that
                    ' NCM's impost1 percent. For example, 200.00 × 18 / 100 adds 36.00. Items with
                    ' no NCM row or a failed conversion add nothing.
                    Do While wdados <= dgvItens.RowCount() - 1
                        Dim wncm As New ClnProduto
                        Dim readncm As SqlClient.SqlDataReader = wncm.PesqNCM(dgvItens.Rows(wdados).Cells(12).Value)
                        If readncm.Read = True Then
                            Try
                                wTotTrib = wTotTrib + (dgvItens.Rows(wdados).Cells(6).Value * CDbl(readncm("impost1") / 100))
                            Catch ex As Exception
                            End Try
                        End If
                        readncm.Close()
                        If wTotTrib = 0 Then wTotTrib = "0.00"
                        wdados = wdados + 1
                    Loop
                    txtNFeObs.Text = "Tributo aprox.: " + FormatCurrency(wTotTrib, 2) & " Estadual e R$ 0.00 Federal - Fonte: IBPT "
                    ' Cleared once the note is written; each load starts its own sum from zero.
                    wTotTrib = 0
                    mskCPF.Focus()
                Else
                    ' An unknown order reopens the field for another try.
                    txtPedido.Enabled = True
                    txtPedido.Focus()
                End If
                readvendas.Close()
            End If
        End If
        ' The filter turns "." into ",", drops a second comma, and drops anything other than a
        ' digit, backspace or comma. That includes Enter, which is already marked handled.
        If e.KeyChar = "."c Then
            e.KeyChar = ","c
        End If
        If e.KeyChar = ","c And InStr(txtPedido.Text, ",") <> 0 Then
            e.KeyChar = Chr(0)
        ElseIf (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ChrW(8) And e.KeyChar <> ","c Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the CPF/CNPJ box loads the buyer; an empty box keeps focus and skips the lookup.
    ''' </summary>
    Private Sub mskCPF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mskCPF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If mskCPF.Text.Length < 1 Then
                mskCPF.Focus()
            Else
                ' The TAB is sent before the lookup, so focus has already moved on when the fields
                ' fill.
                SendKeys.Send("{TAB}")
                Dim wCliente As New clnClientes
                ' Punctuation is stripped so the lookup key is digits only, e.g. "123.456.789-09"
                ' becomes "12345678909".
                Dim readcli As SqlClient.SqlDataReader = wCliente.PesqCliente(mskCPF.Text.Replace(".", "").Replace("-", "").Replace("/", ""))
                If readcli.Read = True Then
                    ' If any column fails to convert, the Catch blanks every buyer field and falls
                    ' back to Login.wwwtxtEmail.
                    Try
                        txtNome.Text = readcli("nome")
                        txtNFeEnd.Text = readcli("endereco")
                        txtNFeBai.Text = readcli("bairro")
                        txtNFeCEP.Text = readcli("cep")
                        txtNFeIE.Text = readcli("ins_estadual")
                        txtNFeIM.Text = readcli("ins_municipal")
                        txtNFeTel.Text = readcli("telefone")
                        txtEmailCli.Text = readcli("email")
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
                readcli.Close()
            End If
            ' The reset happens on every Enter, even when the box was empty or no client was
            ' found.
            wvisualizaPDF = 0
            btnValidar.ForeColor = Color.Red
            btnValidar.Text = "Validar NF-e"
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control instead of going into the name.
    ''' </summary>
    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub btnLPedido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLPedido.Click
        txtPedido.Enabled = True
        btnLPedido.Enabled = False
        txtPedido.Focus()
    End Sub

    ''' <summary>
    ''' Returns the zero-based field, e.g. "a;b;c" with position 1 gives "b". A position past the
    ''' last field throws.
    ''' </summary>
    Private Function Sep_Delimitador(ByVal sep As Char, ByVal posicao As Integer, ByVal dados As String) As String
        Dim linha() As String = dados.Split(sep)

        Return linha(posicao)
    End Function
    ''' <summary>
    ''' Decodes as ASCII, so any byte above 127 comes out as "?". Input that isn't valid Base64
    ''' throws a FormatException.
    ''' </summary>
    Private Function Base64ToString(ByVal base64 As String) As String
        Dim by() As Byte
        Dim enc As New ASCIIEncoding
        by = Convert.FromBase64String(base64)
        base64 = enc.GetString(by)
        Return base64
    End Function
    
    
    ''' <summary>
    ''' The Epson port is closed only when the printer type is 7, and the form closes whether or not
    ''' that worked.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Val(Login.wTImpCup) = 7 Then
            ret = InterfaceEpsonNF.FechaPorta()
            If ret = 1 Then
            Else
                MessageBox.Show("Erro ao fechar a porta de comunicação.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Encodes the text as UTF-8 bytes and reads them back through Encoding.Default. ASCII text
    ''' comes back unchanged; other characters change unless the default encoding is UTF-8.
    ''' </summary>
    Private Function ConverterToUTF8(ByVal dados As String) As String
        Dim bytes As Byte() = Encoding.Unicode.GetBytes(dados)
        Dim novobytes As Byte() = Encoding.Convert(Encoding.Unicode, Encoding.UTF8, bytes)

        Return Encoding.Default.GetString(novobytes)
    End Function

    ''' <summary>
    ''' The parameter is reused to hold the file's contents before conversion. On failure the error
    ''' is shown and an empty string comes back unconverted.
    ''' </summary>
    Private Function LerArqTxt(ByVal NomeArq As String) As String
        Try
            Dim lerarq As New StreamReader(NomeArq)
            NomeArq = lerarq.ReadToEnd()
            lerarq.Close()
        Catch ex As Exception
            MessageBox.Show("ERRO: " & ex.ToString, "Erro")
            Return ""
        End Try

        Return ConverterToUTF8(NomeArq)

    End Function
    ''' <summary>
    ''' Returns "Cancelado" when the dialog isn't confirmed, so callers must test for that text.
    ''' FilterIndex counts from 1, so the xml filter shows first.
    ''' </summary>
    Private Function PegarPathArq() As String
        Dim FDialog As New OpenFileDialog
        FDialog.InitialDirectory = Application.StartupPath + "\CFes\"
        FDialog.Filter = "txt (*.txt)|*.txt| xml (*.xml)|*.xml"
        FDialog.Title = "Selecione um Arquivo XML ou TXT"
        FDialog.CheckFileExists = True
        FDialog.CheckPathExists = True
        FDialog.FilterIndex = 2
        If FDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return FDialog.FileName
        End If
        Return "Cancelado"
    End Function

    ''' <summary>
    ''' Opens CompactArq as a modal dialog and returns only when it closes.
    ''' </summary>
    Private Sub btnTCup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTCup.Click
        CompactArq.ShowDialog()
    End Sub
End Class
