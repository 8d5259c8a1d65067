' Records client receivables: it confirms payment of the rows ticked in the receivables grid,
' reopens a paid entry, filters keys in amount boxes, fills an address from a postal code and
' saves a client's history text. On confirm, each ticked row is updated through ClnContas, a bank
' entry is posted through ClnBancos when an amount was received, a cash entry is saved through
' ClnVendas, and any shortfall can be kept as a new open receivable. Amounts move between grid
' cells, text boxes and these classes as text, with commas turned into dots before they are handed
' on. CarregaGrid3 and CarregaGrid4 reload the grids after confirming or reopening.
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Needs a payment method first; later steps take its first two characters as a code, so the text
  ''' must have at least two characters.
  ''' </summary>
  Private Sub btnConfirma_Click(sender As Object, e As EventArgs) Handles btnConfirma.Click
        Dim ccontasR As ClnContas
        Dim Caixa As ClnVendas
        Dim totSel As Integer
        If cmbForma.Text = "" Then
            MessageBox.Show("Não foi informado a forma de Pgto")
            cmbForma.Focus()
            Exit Sub
        Else

            ccontasR = New ClnContas
            ' Val reads only a dot as the decimal mark, so "150,50" becomes "150.50" and Val gives
            ' 150.5 instead of 150.
            txtValDoc.Text = Replace(txtValDoc.Text, ",", ".")
            txtValRec.Text = Replace(txtValRec.Text, ",", ".")

            'Definindo o Caixa .. Advice  ou Nota Prom. caixa "A"
            Dim wCaixa As String = "A"
            ' Rows paid with a received amount above zero get control "P"; with nothing received
            ' they keep "A".
            If Val(txtValRec.Text) > 0 Then
                wCaixa = "P"
            End If

            ' wdados is a form-level counter shared by both loops and reset before each; this
            ' first pass only counts the ticked rows.
            wdados = 0
            totSel = 0
            Do While wdados <= dgvContasR.RowCount - 1
                If dgvContasR.Rows(wdados).Cells(0).Value = True Then totSel = totSel + 1
                wdados = wdados + 1
            Loop
            Dim wrecebido, wdocumento As String
            ' wrecebido starts as the whole received amount and each ticked row's total is taken
            ' off it in grid order, so it carries what is left to the next row.
            wrecebido = Val(txtValRec.Text)
            wdocumento = txtValDoc.Text
            wdados = 0
            Do While wdados <= dgvContasR.RowCount - 1
                If dgvContasR.Rows(wdados).Cells(0).Value = True Then
                    ' The row's total overwrites wdocumento, so from here on it no longer holds
                    ' the document box text.
                    wdocumento = Replace(dgvContasR.Rows(wdados).Cells(4).Value, ",", ".") 'Valor total
                    With ccontasR
                        .Data = dgvContasR.Rows(wdados).Cells(3).Value  'Coloca a Data d e baixa
                        .Sequencia = dgvContasR.Rows(wdados).Cells(7).Value
                        .Valor = wdocumento
                        .Descricao = dgvContasR.Rows(wdados).Cells(2).Value
                        ' The client code comes from the current row of dgv, so every ticked row
                        ' is written for that same client.
                        .Codigo = dgv.CurrentRow.Cells(4).Value
                        .Controle = wCaixa
                        .Obs = cmbForma.Text
                        ' wrecebido is a number turned into text in the current culture and may
                        ' hold a comma, so the comma goes back to a dot
                        ' here. With one selection the box text was already turned to dots above.
                        If totSel > 1 Then .ValorPg = Replace(wrecebido, ",", ".") Else .ValorPg = txtValRec.Text
                        .DataPg = dtpRecebido.Text
                        .Documento = dgvContasR.Rows(wdados).Cells(1).Value
                    End With
                    ' While the remainder is above this row's total, several selected rows use
                    ' AlterarCrMult and a single row uses AlterarCr; otherwise AlterarCr. Example:
                    ' 300 received over rows of 100 and 250: row one sees 300 > 100 and uses
                    ' AlterarCrMult, leaving 200; row two sees 200 <= 250 and uses AlterarCr,
                    ' leaving -50.
                    If wrecebido > Val(wdocumento) Then

                        If totSel > 1 Then
                            ccontasR.AlterarCrMult()
                        Else
                            ccontasR.AlterarCr()
                        End If

                    Else
                        ccontasR.AlterarCr()
                    End If
                    wrecebido = wrecebido - Val(wdocumento)
                End If
                wdados = wdados + 1
            Loop
            ' Forces a full collection and waits for pending finalizers, then collects again to
            ' reclaim what the finalizers released.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            ' A bank entry is posted only when money was received; the bank comes from the payment
            ' method's record and stays "0" if no record is found.
            If Val(txtValRec.Text) > 0 Then 'Se for Nota Recebida 
                Dim wbanco As String = "0" 'banco para lançar...
                Dim general As ClnFormaPgt = New ClnFormaPgt
                Dim dtreader1 As SqlDataReader
                dtreader1 = general.PesqForma(Trim(cmbForma.Text.Substring(0, 2)))
                If dtreader1.Read Then wbanco = dtreader1("banco")
                dtreader1.Close()
                Dim cBancos As ClnBancos = New ClnBancos
                With cBancos
                    .Registro = dtpRecebido.Text
                    .Credito = txtValRec.Text
                    .Debito = 0
                    .Descricao = dgv.CurrentRow.Cells(0).Value
                    .Nome = "Lanç. Cta Receber"
                    .Fator = "x>"
                    .Usuario = Login.UsernameTextBox.Text
                    .Mes = CDate(dtpRecebido.Text).Month
                    .Ano = CDate(dtpRecebido.Text).Year
                    .Banco = wbanco
                    .Tipo = "$"
                End With
                'Gravando o lançamento no BD
                Try
                    ' A failed bank posting only shows a message; the cash entry and the shortfall
                    ' step below still run.
                    cBancos.GraLancFolhaCaixa()
                Catch ex As Exception
                    MessageBox.Show("Ocorreu um erro, Efetuar o lançamento no Banco manualmente.. " & ex.Message)
                End Try
            End If
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            ' The cash entry is saved on every confirm, with the received box text as its credit.
            Caixa = New ClnVendas
            With Caixa
                .formapgto = cmbForma.Text.Substring(0, 2)
                .Data = dtpRecebido.Text
                .ValorCred = txtValRec.Text
                .valorSaida = 0
                .Controle = "V"
                .NumPedido = 0
                .Usuario = Login.UsernameTextBox.Text
                .Descricao = "Recebimento de Eventos"
                .TpLan = "R"
                .Lanc = "P"
                .Codigo = 0
                .Sequencia = 0
                .Troco = 0
                .Hora = FormatDateTime(Date.Now, DateFormat.ShortTime)
            End With
            Caixa.GravarCaixa()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            ' Only a partial receipt offers to keep the difference open; a document of 500 with
            ' 320 received asks about 180.
            If Val(txtValRec.Text) > 0 And Val(txtValDoc.Text) > Val(txtValRec.Text) Then
                Try
                    Dim dialog As Integer
                    dialog = MessageBox.Show("A Diferença ficará em aberto? " & Val(txtValDoc.Text) - Val(txtValRec.Text), txtValRec.Text, MessageBoxButtons.YesNo)
                    If dialog = DialogResult.Yes Then
                        Dim total As String
                        ' The difference becomes text in the current culture, then dots are
                        ' removed and the decimal comma becomes a dot, so "180,5" turns into
                        ' "180.5".
                        total = Val(txtValDoc.Text) - Val(txtValRec.Text)
                        total = Replace(total, ".", "")
                        total = Replace(total, ",", ".")
                        Dim ccontas As ClnContas = New ClnContas
                        With ccontas
                            ' The new receivable is dated today, while DataPg takes the receipt
                            ' date; its sequence, description and document come from Label28,
                            ' Label27 and Label26.
                            .Data = Trim(Format(Date.Now, "dd/MM/yyyy")) 'Definindo data do Lançamento
                            .Sequencia = Label28.Text
                            .Valor = total
                            .Descricao = Label27.Text
                            .Codigo = dgv.CurrentRow.Cells(4).Value
                            .Controle = "A"
                            .Obs = ""
                            .TipoDoc = ""
                            .ValorPg = 0
                            .DataPg = dtpRecebido.Text
                            .Documento = Label26.Text
                        End With
                        ccontas.GravarCr()
                    End If
                    ' The tab returns to index 0 whether the difference was kept or not.
                    TabControl1.SelectedIndex = 0
                Catch ex As Exception
                    MessageBox.Show("Ocorreu um erro, Efetuar o lançamento do saldo Residual manualmente..")
                End Try
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            End If
            ' After reloading, the entry boxes and buttons are hidden, so another confirm needs
            ' them shown again.
            CarregaGrid3()
            CarregaGrid4()

            txtValDoc.Visible = False
            txtValRec.Visible = False
            dtpRecebido.Visible = False
            btnConfirma.Visible = False
            btnCancelar.Visible = False
        End If
    End Sub
    
    ''' <summary>
    ''' Enter is swallowed and a dot is typed as a comma. A second comma and any other key that is
    ''' not a digit, Backspace or comma are blanked out, so typing "12.5" gives "12,5".
    ''' </summary>
    Private Sub txtValRec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValRec.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If

        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        If (e.KeyChar = ",") And InStr(txtValRec.Text, ",") <> 0 Then
            e.KeyChar = ""
        ElseIf ((e.KeyChar < "0") Or (e.KeyChar > "9")) And (e.KeyChar <> ControlChars.Back) And (e.KeyChar <> ",") Then
            e.KeyChar = ""
        End If

    End Sub

    ''' <summary>
    ''' Only users whose access level is 3 or more can reopen a paid row; an empty grid exits at
    ''' once.
    ''' </summary>
    Private Sub dgvCtaPagas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCtaPagas.DoubleClick
        If dgvCtaPagas.RowCount - 1 < 0 Then Exit Sub
        If Val(Login.wAcesso) >= 3 Then
            Try
                Dim dialog As Integer
                dialog = MessageBox.Show("Deseja reabrir este Pagamento? ", "Pedido: " & dgvCtaPagas.CurrentRow.Cells(0).Value, MessageBoxButtons.YesNo)
                If dialog = DialogResult.Yes Then
                    Dim ccontas As ClnContas = New ClnContas
                    Dim wControle As String = "A"
                    Dim valor As String
                    ' The stored amount has its dots removed and its comma turned into a dot, so
                    ' "1.250,00" becomes "1250.00".
                    valor = dgvCtaPagas.CurrentRow.Cells(5).Value
                    valor = Replace(valor, ".", "")
                    valor = Replace(valor, ",", ".")
                    With ccontas
                        .Sequencia = dgvCtaPagas.CurrentRow.Cells(6).Value
                        .Controle = wControle
                        .Obs = ""
                        .Valor = valor
                        .ValorPg = 0
                        .DataPg = dgvCtaPagas.CurrentRow.Cells(2).Value
                    End With
                    ' The row returns to control "A" with ValorPg 0; the message asks for the cash
                    ' entry to be cancelled by hand.
                    ccontas.AlterarCrVolta()
                    MessageBox.Show("Pagamento Reaberto..Cancelar no Caixa..", "Processo realizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                CarregaGrid3()
                CarregaGrid4()
            Catch ex As Exception
                MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor(")
            End Try
        End If
    End Sub

  ''' <summary>
  ''' Uses the same key filter as the received amount box, but Enter fills an empty box with 0 and
  ''' sends Tab to move on.
  ''' </summary>
  Private Sub txtDesconto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesconto.KeyPress
    If e.KeyChar = ControlChars.Cr Then
      e.Handled = True
      If txtDesconto.Text = "" Then txtDesconto.Text = 0
      SendKeys.Send("{TAB}")
    End If
    If e.KeyChar = "." Then
      e.KeyChar = ","
    End If
    If (e.KeyChar = ",") And InStr(txtDesconto.Text, ",") <> 0 Then
      e.KeyChar = ""
    ElseIf ((e.KeyChar < "0") Or (e.KeyChar > "9")) And (e.KeyChar <> ControlChars.Back) And (e.KeyChar <> ",") Then
      e.KeyChar = ""
    End If

  End Sub

  ''' <summary>
  ''' Double-clicking flips the tick in column 0 of the current row, which is the flag the confirm
  ''' loops read, and hides GroupBox3.
  ''' </summary>
  Private Sub dgvContasR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvContasR.DoubleClick
    If dgvContasR.RowCount - 1 < 0 Then Exit Sub
    GroupBox3.Visible = False
    If dgvContasR.CurrentRow.Cells(0).Value = True Then
      dgvContasR.CurrentRow.Cells(0).Value = False
    Else
      dgvContasR.CurrentRow.Cells(0).Value = True
    End If

  End Sub

  ''' <summary>
  ''' The hyphen is removed from the masked postal code, and the code is put into the query string
  ''' of a web service that returns XML. DataSet.ReadXml loads the reply, and the first row of the
  ''' first table fills street, district and city. Lookup errors show their own message.
  ''' </summary>
  Private Sub btnCEP_Click(sender As Object, e As EventArgs) Handles btnCEP.Click
    Try
      Dim dialog As Integer
      dialog = MessageBox.Show("Deseja localizar o Endereço pelo CEP? ", mskCEP.Text, MessageBoxButtons.YesNo)
      If dialog = DialogResult.Yes Then
        Dim strCep As String = ""
        strCep = mskCEP.Text
        strCep = Replace(strCep, "-", "")
        Try
          Dim ds As New DataSet

          Dim url As String = "http://cep.republicavirtual.com.br/web_cep.php?cep=@cep&formato=xml"
          url = url.Replace("@cep", strCep)

          ds.ReadXml(url)

          txtEndereco.Text = ds.Tables(0).Rows(0).Item("logradouro").ToString
          txtBairro.Text = ds.Tables(0).Rows(0).Item("bairro").ToString
          txtCidade.Text = ds.Tables(0).Rows(0).Item("cidade").ToString
        Catch ex As Exception
          MessageBox.Show(ex.Message, "Erro")
        End Try
      End If
    Catch ex As Exception
      MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
    End Try
  End Sub

  ''' <summary>
  ''' Saves the history text for the client in the current row of dgv, using column 4 as the code;
  ''' an empty grid exits at once.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    If dgv.RowCount - 1 < 0 Then Exit Sub
    Dim cliente As clnClientes = New clnClientes
    With cliente
      .Historico = txtHistorico.Text
      .codigo = dgv.CurrentRow.Cells(4).Value
    End With
    Try
      cliente.AtuHistorico()
      MessageBox.Show("Histórico Atualizado")
    Catch ex As Exception
      MessageBox.Show("Ocorreu um erro, Histórico não atualizado.. " & ex.Message)
    End Try
  End Sub
End Class
