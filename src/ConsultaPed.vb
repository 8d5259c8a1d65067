' Lists the scheduled deliveries for the date in dtpData in a grid and lets the user confirm them,
' fully or partly, move them to another date, add an observation, and print them. CarregaGrid is
' the single loader: each filter change calls it, and the write handlers call it again after
' writing. Writes go through ClnEntregas objects filled from grid cells by column index, so the
' column order returned by ClnVendas.LEntrega must match those indices. The field wdados is a row
' cursor shared by the bulk loops and by printing, and printing keeps its position there across
' PrintPage calls.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Public Class ConsultaPed

    ''' <summary>
    ''' Page number shown in the print footer. btnImprimir and the end of each print run reset it to
    ''' 1, and each PrintPage call adds 1.
    ''' </summary>
    Dim paginaAtual As Integer = 1

    ''' <summary>
    ''' Declared WithEvents so that each new PrintDocument assigned in btnImprimir has its PrintPage
    ''' event routed to m_PrintDocument_PrintPage without an explicit AddHandler.
    ''' </summary>
    Private WithEvents m_PrintDocument As PrintDocument

    ''' <summary>
    ''' Row cursor shared by the confirm loop, the reprogram loop and printing. PrintPage keeps its
    ''' place across pages here, so btnImprimir resets it to 0 before printing starts, and the last
    ''' page puts it back to 0 for the next run (printing from the preview).
    ''' </summary>
    Dim wdados As Integer = 0
    Dim wprog As Integer = 0
    Dim wcanc As Integer = 0
    Dim wconf As Integer = 0
    ''' <summary>
    ''' Status filter passed to LEntrega through Estatus: a space selects pending deliveries and "/"
    ''' selects confirmed ones. chkPendente_Click flips it, and the confirm handlers write "/" as
    ''' the status.
    ''' </summary>
    Dim westa As String = " "


    ''' <summary>
    ''' Reloads dgv for the date in dtpData using the current westa filter, then sets widths by
    ''' column name and alignment by column index. The local wdados here is a ClnVendas and hides
    ''' the row-cursor field, so reloading never moves the loop or print cursor. Any failure, such
    ''' as a missing column name, ends the method with no message.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim wdados As New ClnVendas

        Try
            With wdados
                .Motorista = "Programado"
                .Ordem = 0
                .Estatus = westa
            End With

            ' The date is passed as text in day/month/year form rather than as a DateTime.
            dgv.DataSource = wdados.LEntrega(Trim(Format(dtpData.Value, "dd/MM/yyyy"))).Tables(0)
            dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            dgv.Columns("Data").Width = 70
            dgv.Columns("Contrato").Width = 50
            dgv.Columns("Evento").Width = 170
            dgv.Columns("Qtd").Width = 50
            dgv.Columns("Produto").Width = 150
            dgv.Columns("endereco").Width = 220
            dgv.Columns("telefone").Width = 100
            dgv.Columns("Sq").Width = 40
            dgv.Columns("SPed").Width = 40
            dgv.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            dgv.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            dgv.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            dgv.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            dgv.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            dgv.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub ConsultaPed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CarregaGrid()
    End Sub

    Private Sub dtpData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpData.ValueChanged
        Call CarregaGrid()
    End Sub

    Private Sub cmbOrdem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call CarregaGrid()
    End Sub

    Private Sub cmbPgmMotorista_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call CarregaGrid()
    End Sub

    Private Sub btnAltItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltItem.Click
        Dim vWarn As Integer
        Dim wcontrato As String

        ' Both sides are parsed back into dates with no time part, so today's date passes and only
        ' an earlier day is refused. CDate parses with the current culture, so the day-first text
        ' is read as intended only under a day-first culture.
        If CDate(Trim(dtpProgData.Text)) < CDate(Trim(Format(Date.Now, "dd/MM/yyyy"))) Then
            MessageBox.Show("Não é possível realizar a programação", "Programação com Data Retroativa")
            Exit Sub
        End If

        Try
            ' Only the selected row is rescheduled, and its column 4 value becomes the dialog
            ' caption. With no current row, this access throws and the outer Catch ends the click
            ' silently.
            vWarn = MessageBox.Show("Confirma Reprogramação Parcial para --> " + dtpProgData.Text, dgv.CurrentRow.Cells(4).Value, MessageBoxButtons.YesNo)
            If vWarn = DialogResult.Yes Then

                ' Column 7 is passed as Sequencia, together with the new date, to ReprogramarDat.
                wcontrato = dgv.CurrentRow.Cells(7).Value

                Try
                    Dim wdados As New ClnEntregas

                    With wdados
                        .Data = Trim(Format(dtpProgData.Value, "dd/MM/yyyy"))
                        .Sequencia = wcontrato
                    End With

                    wdados.ReprogramarDat()


                Catch ex As Exception

                End Try

                Call CarregaGrid()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAltTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltTotal.Click
        Dim vWarn As Integer
        Dim wcontrato As String

        If CDate(Trim(dtpProgData.Text)) < CDate(Trim(Format(Date.Now, "dd/MM/yyyy"))) Then
            MessageBox.Show("Não é possível realizar a programação", "Programação com Data Retroativa")
            Exit Sub
        End If

        Try
            vWarn = MessageBox.Show("Confirma Reprogramação Total para --> " + dtpProgData.Text, dgv.CurrentRow.Cells(2).Value, MessageBoxButtons.YesNo)
            If vWarn = DialogResult.Yes Then
                ' Walks every grid row from index 0 using the shared cursor. Each row has its own
                ' Try, so one failed ReprogramarDat does not stop the rest. The grid is reloaded
                ' only after the loop, so the row indices stay stable while rows are moved.
                wdados = 0
                Do While wdados <= dgv.RowCount - 1

                    wcontrato = dgv.Rows(wdados).Cells(7).Value

                    Try
                        Dim wdados1 As New ClnEntregas

                        With wdados1
                            .Data = Trim(Format(dtpProgData.Value, "dd/MM/yyyy"))
                            .Sequencia = wcontrato
                        End With

                        wdados1.ReprogramarDat()


                    Catch ex As Exception

                    End Try

                    wdados = wdados + 1
                Loop

                Call CarregaGrid()

            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub chkPendente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPendente.Click
        ' Toggles between pending (a space) and confirmed ("/"). In the confirmed view, the
        ' confirm and reschedule buttons are disabled, so confirmed rows cannot be confirmed or
        ' moved from here.
        If westa = " " Then
            westa = "/"

            btnConfirma.Enabled = False
            btnAltItem.Enabled = False
            btnAltTotal.Enabled = False
            btnConfParcial.Enabled = False

        Else
            westa = " "

            btnConfirma.Enabled = True
            btnAltTotal.Enabled = True
            btnAltItem.Enabled = True
            btnConfParcial.Enabled = True

        End If


        Call CarregaGrid()
    End Sub

    Private Sub txtObservacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress
        ' Enter saves the observation for the selected row, and other keys type normally. Setting
        ' Handled to True keeps the Enter key from reaching the text box.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then


            Dim wValor As String

            e.Handled = True

            Try

                wValor = dgv.CurrentRow.Cells(3).Value

                ' Turns the grid's formatted quantity into dot-decimal text. For example,
                ' "1.234,50" loses the thousands dot to give "1234,50", then the comma becomes a
                ' dot, giving "1234.50".
                wValor = Replace(wValor, ".", "")
                wValor = Replace(wValor, ",", ".")
                wconf = 0

                Try
                    Dim wdados As New ClnEntregas

                    ' The status stays a space, so the row remains pending while its observation
                    ' and quantity are written through AltBaixa2. This handler reads NumPedido
                    ' from column 0, Sequencia from column 8 and SeqPed from column 11. The editor
                    ' is hidden only after the write and the reload succeed.
                    With wdados
                        .Estatus = " "
                        .Data = Trim(Format(dtpData.Value, "dd/MM/yyyy"))
                        .NumPedido = dgv.CurrentRow.Cells(0).Value
                        .Motorista = "Programado"
                        .Obs = txtObservacao.Text
                        .cod_pro = dgv.CurrentRow.Cells(9).Value
                        .ObsStatus = ""
                        .Qtd = wValor
                        .Ordem = 0
                        .Sequencia = dgv.CurrentRow.Cells(8).Value
                        .SeqPed = dgv.CurrentRow.Cells(11).Value
                    End With

                    wdados.AltBaixa2()

                    Call CarregaGrid()

                    Label4.Visible = False
                    txtObservacao.Visible = False

                Catch ex As Exception

                End Try

            Catch ex As Exception
                ' Reached when the row cannot be read, for example with no current row. The
                ' observation editor is hidden anyway.
                Label4.Visible = False
                txtObservacao.Visible = False
            End Try

        End If
    End Sub

    Private Sub btnConfirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirma.Click
        Dim wValor As String

        Dim vWarn As Integer
        vWarn = MessageBox.Show("Confirma Entrega Total ", "Atenção", MessageBoxButtons.YesNo)

        If vWarn = DialogResult.Yes Then
            ' Confirms every row in the grid. Each row gets status "/" with its full quantity, and
            ' AltBaixa then BxPedido2 are called for it in that order. The cursor goes back to 0
            ' before the reload.
            wdados = 0
            Do While wdados <= dgv.RowCount - 1

                wValor = dgv.Rows(wdados).Cells(3).Value

                wValor = Replace(wValor, ".", "")
                wValor = Replace(wValor, ",", ".")
                wconf = 0

                Dim wdados1 As New ClnEntregas

                With wdados1
                    .Estatus = "/"
                    .Data = Trim(Format(dtpData.Value, "dd/MM/yyyy"))
                    .Motorista = "Programado"
                    .Obs = ""
                    .ObsStatus = ""
                    .Qtd = wValor
                    .Ordem = 0
                    .Sequencia = dgv.Rows(wdados).Cells(7).Value
                    .SeqPed = dgv.Rows(wdados).Cells(8).Value
                End With

                wdados1.AltBaixa()
                wdados1.BxPedido2()

                wdados = wdados + 1
            Loop

            wdados = 0
            Call CarregaGrid()

            MessageBox.Show("Procedimento Realizado Com Sucesso", "Perfeito", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub txtOrdem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call CarregaGrid()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        paginaAtual = 1
        wdados = 0

        Dim vWarn As Integer
        vWarn = MessageBox.Show("Deseja Imprimir? ", "Programação dos Eventos", MessageBoxButtons.YesNo)

        ' Yes sends the document straight to the printer in PrinterSettings. No opens page setup
        ' and then the preview, from which the user can print.
        If vWarn = DialogResult.Yes Then

            m_PrintDocument = New PrintDocument()
            PrintPreviewDialog1.Text = "Vizualizando Impressão"
            m_PrintDocument.PrinterSettings.DefaultPageSettings.Landscape = False
            PrintPreviewDialog1.Document = m_PrintDocument
            PageSetupDialog1.Document = m_PrintDocument
            PageSetupDialog1.PageSettings.Landscape = False
            m_PrintDocument.Print()

        Else

            m_PrintDocument = New PrintDocument()
            PrintPreviewDialog1.Text = "Vizualizando Impressão"
            m_PrintDocument.PrinterSettings.DefaultPageSettings.Landscape = False
            PrintPreviewDialog1.Document = m_PrintDocument
            PageSetupDialog1.Document = m_PrintDocument
            PageSetupDialog1.PageSettings.Landscape = False

            PageSetupDialog1.ShowDialog()
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page: a fixed header, then grid rows from the cursor wdados onward, then a footer,
    ''' and sets HasMorePages while rows remain. Rows are grouped. When the contract (column 1) or
    ''' the address (column 5) differs from the previous row on this page, a separator and a block
    ''' with contract, event, address and phone are drawn before the product line. Each group block
    ''' adds 6 to the line count and 120 to the vertical position. Each product line adds 1 and 20.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        Dim intX As Single = 0.0
        Dim fntPrintFont As Font
        Dim fntReportName As Font
        Dim fntTitleFont As Font
        Dim vblLinePrinted As Single = 0.0
        Dim intCutOff As Single
        Dim fntObs As Font
        Dim intLineCount As Integer
        Dim inttotline As Integer

        Dim linestep As Integer

        'Set position data
        Dim lngTopMargin As Single
        Dim lngLeftMargin As Single
        Dim lngRightMargin As Single
        Dim lngBottomMargin As Single

        lngTopMargin = e.MarginBounds.Top + 100
        lngLeftMargin = e.MarginBounds.Left
        lngRightMargin = e.MarginBounds.Right
        lngBottomMargin = e.MarginBounds.Bottom

        'Create a pen to draw the line 
        Dim penBlackPen As New Pen(System.Drawing.Color.Black, 1)

        ' The left edge is fixed at 40 page units, whatever margins page setup gives. The right
        ' and bottom edges still follow MarginBounds.
        lngLeftMargin = 40

        Dim wcontrato As String = ""
        Dim wevento As String = ""

        fntPrintFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
        fntReportName = New System.Drawing.Font("Verdana", 15, FontStyle.Bold)
        fntTitleFont = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        fntObs = New System.Drawing.Font("Arial", 7)
        Dim fntNumPag As New System.Drawing.Font("Verdana", 8)


        intLineCount = 0
        linestep = 0

        'Print the call text
        With e.Graphics

            .DrawString(My.Forms.Login.wEmpreNome, fntTitleFont, Brushes.Black, lngLeftMargin + 160, 25, New StringFormat())
            .DrawString(dtpData.Text, fntPrintFont, Brushes.Brown, lngLeftMargin + 260, 55, New StringFormat())

            If chkPendente.Checked Then
                .DrawString("Confirmados", fntNumPag, Brushes.Blue, lngLeftMargin + 580, 60, New StringFormat())
            Else
                .DrawString("Pendentes", fntNumPag, Brushes.Red, lngLeftMargin + 580, 60, New StringFormat())
            End If

            .DrawString(My.Forms.Login.wEmpTel, fntNumPag, Brushes.Black, lngLeftMargin + 270, 85, New StringFormat())
            .DrawString(My.Forms.Login.UsernameTextBox.Text, fntNumPag, Brushes.Black, lngLeftMargin + 580, 80, New StringFormat())
            .DrawString(Date.Now, fntNumPag, Brushes.Green, lngLeftMargin + 580, 100, New StringFormat())

            ' Body lines start below this point, 20 units apart. The first group adds 40 before
            ' its separator, so the first separator falls at 130.
            vblLinePrinted = 90

        End With


        ' Line budget for the page: the margin height divided by the footer font's line height,
        ' less 10. For example, a margin height of 900 and a line height of 15 give a budget of
        ' 50.
        intCutOff = e.MarginBounds.Height / fntNumPag.GetHeight(e.Graphics) - 10
        intLineCount += 1

        ' Both group keys start as "." on each page, so the first row on every page always opens
        ' with its group header.
        Dim wspularegistro As String = "."
        Dim wspularevento As String = "."

        Do While (intLineCount < (intCutOff)) AndAlso wdados <= Me.dgv.RowCount - 1

            inttotline += 1

            Dim vcontrato As String = Me.dgv.Rows(wdados).Cells(1).Value
            Dim vEvento As String = Me.dgv.Rows(wdados).Cells(2).Value
            Dim vProduto As String = Me.dgv.Rows(wdados).Cells(3).Value
            Dim vDatProg As String = Me.dgv.Rows(wdados).Cells(4).Value
            Dim vEndereco As String = Me.dgv.Rows(wdados).Cells(5).Value
            Dim vfone As String = Me.dgv.Rows(wdados).Cells(6).Value


            If vcontrato <> wspularegistro Or wspularevento <> vEndereco Then

                wspularegistro = vcontrato
                wspularevento = vEndereco

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                e.Graphics.DrawLine(penBlackPen, lngLeftMargin, vblLinePrinted, lngRightMargin, vblLinePrinted)

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20
                e.Graphics.DrawString("Contrato: " + vcontrato, fntPrintFont, Brushes.Black, lngLeftMargin + 80, vblLinePrinted, New StringFormat())

                If chkPendente.Checked Then
                    ' The icon shows the view: a tick for confirmed rows, a calendar for pending
                    ' rows.
                    e.Graphics.DrawImage(My.Resources.tick, 30, vblLinePrinted, 70, 50)
                Else
                    e.Graphics.DrawImage(My.Resources.Calendar_icon, 30, vblLinePrinted, 70, 50)
                End If

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                e.Graphics.DrawString(vEvento, fntPrintFont, Brushes.Blue, lngLeftMargin + 80, vblLinePrinted, New StringFormat())

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                e.Graphics.DrawString(vEndereco, fntNumPag, Brushes.Black, lngLeftMargin + 80, vblLinePrinted, New StringFormat())

                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                e.Graphics.DrawString(vfone, fntNumPag, Brushes.Black, lngLeftMargin + 80, vblLinePrinted, New StringFormat())


            End If

            intLineCount = intLineCount + 1
            vblLinePrinted = vblLinePrinted + 20
            e.Graphics.DrawString(vProduto + " - " + vDatProg, fntNumPag, Brushes.Black, lngLeftMargin + 80, vblLinePrinted, New StringFormat())

            ' After 40 lines the "more pages" note is printed, and the count is forced up to the
            ' cutoff so the loop ends this page.
            If intLineCount > 40 Then
                intLineCount = intLineCount + 1
                vblLinePrinted = vblLinePrinted + 20

                e.Graphics.DrawString("...Existem mais folha a serem impressas", fntPrintFont, Brushes.Black, lngLeftMargin + 370, vblLinePrinted, New StringFormat())
                intLineCount = Math.Ceiling(intCutOff)
            End If
            ' The cursor advances even after the overflow note is printed, so the next page starts
            ' at the following row.
            wdados = wdados + 1

        Loop


        intLineCount = intLineCount + 1
        vblLinePrinted = vblLinePrinted + 20
        e.Graphics.DrawLine(penBlackPen, lngLeftMargin, vblLinePrinted, lngRightMargin, vblLinePrinted)
        vblLinePrinted = lngTopMargin + (intLineCount * fntNumPag.GetHeight(e.Graphics))

        vblLinePrinted = vblLinePrinted + 20

        intLineCount = intLineCount + 1

        ' Drawn after the body, at a fixed spot in the top-left corner over the header area.
        e.Graphics.DrawImage(My.Resources.notes_icon, 30, 20, 160, 120)

        e.Graphics.DrawLine(penBlackPen, lngLeftMargin, lngBottomMargin, lngRightMargin, lngBottomMargin)
        e.Graphics.DrawString(System.DateTime.Now & " " & "Empresa Modelo Sistemas", fntObs, Brushes.Black, lngLeftMargin, lngBottomMargin, New StringFormat)
        intLineCount = intLineCount + CInt(fntNumPag.GetHeight(e.Graphics))
        intLineCount = intLineCount + 1
        e.Graphics.DrawString("Pg : " & paginaAtual, fntObs, Brushes.Black, lngRightMargin - 50, lngBottomMargin, New StringFormat)

        paginaAtual = paginaAtual + 1
        ' The cursor position decides whether another page follows. With 30 rows and 25 printed on
        ' page 1, wdados is 25, which is less than 30, so a second page follows.
        If wdados >= Me.dgv.RowCount Then
            e.HasMorePages = False
            wdados = 0
            paginaAtual = 1
        Else
            e.HasMorePages = True
        End If


    End Sub


    ''' <summary>
    ''' Confirms part of the selected row's quantity. The entered amount is confirmed with status
    ''' "/" through AltBaixa and BxPedido2. If it is less than the row's quantity, the rest is
    ''' written as a pending entry through Gravar. For a row of 10: entering 4 confirms 4 and saves
    ''' 6 as pending, entering 10 confirms everything and saves nothing, and entering 12 is
    ''' rejected.
    ''' </summary>
    Private Sub btnConfParcial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfParcial.Click


        Dim vMensagem As String = "N"

        Dim conf As Object

        Dim msgtitle As String
        msgtitle = "Confirme a Qtd: "

        Dim myDefault As String

        ' A day with no delivery has no row to confirm.
        If dgv.CurrentRow Is Nothing Then Exit Sub
        myDefault = dgv.CurrentRow.Cells(3).Value

        Dim qtdCont As String = dgv.CurrentRow.Cells(3).Value


        conf = InputBox(msgtitle, dgv.CurrentRow.Cells(2).Value, myDefault, 200, 200)
        ' InputBox returns an empty string both on Cancel and when the box is cleared, so either
        ' case ends here.
        If conf = "" Then
            MsgBox("Clicou em Cancelar")
            Exit Sub
        End If

        Dim qtdacon As String = conf
        If Not IsNumeric(qtdacon) Then
            MessageBox.Show("Quantidade Informada inválida..", "Erro de Registro")
            Exit Sub
        End If

        ' '-- Validar se qtd é superior a que existe no evento contratado

        If CDbl(qtdacon) > CDbl(qtdCont) Then
            MessageBox.Show("Quantidade Informada superior..", "Erro de Registro")
            Exit Sub
        Else
            If CDbl(qtdacon) < CDbl(qtdCont) Then
                ' The subtraction converts both strings to numbers and back to text. The remainder
                ' is therefore formatted by the current culture before the separator conversion
                ' below.
                qtdCont = qtdCont - qtdacon
                vMensagem = "S"
            End If
        End If


        ' Both quantities get the same dot-decimal conversion as in the other handlers, after the
        ' numeric checks have used them in their original form.
        qtdacon = Replace(qtdacon, ".", "")
        qtdacon = Replace(qtdacon, ",", ".")

        qtdCont = Replace(qtdCont, ".", "")
        qtdCont = Replace(qtdCont, ",", ".")


        wconf = 0

        Dim wdados As New ClnEntregas

        With wdados
            .Estatus = "/"
            .Data = Trim(Format(dtpData.Value, "dd/MM/yyyy"))
            .NumPedido = dgv.CurrentRow.Cells(1).Value
            .Motorista = "Programado"
            .Obs = ""
            .cod_pro = dgv.CurrentRow.Cells(9).Value
            .ObsStatus = ""
            .Qtd = qtdacon
            .Ordem = 0
            .Sequencia = dgv.CurrentRow.Cells(7).Value
            .SeqPed = dgv.CurrentRow.Cells(11).Value
        End With

        wdados.AltBaixa()
        wdados.BxPedido2()

        If vMensagem = "S" Then

            ' The same object is reused for the remainder. Sequencia is not set again, so it keeps
            ' the column 7 value from the confirm call, while the status goes back to a space.
            With wdados
                .Estatus = " "
                .Data = Trim(Format(dtpData.Value, "dd/MM/yyyy"))
                .NumPedido = dgv.CurrentRow.Cells(1).Value
                .Qtd = qtdCont
                .cod_pro = dgv.CurrentRow.Cells(9).Value
                .Motorista = "Programado"
                .Obs = ""
                .ObsStatus = ""
                .SeqPed = dgv.CurrentRow.Cells(11).Value
                .Ordem = 0

            End With

            wdados.Gravar()

        End If


        Call CarregaGrid()

    End Sub
End Class
