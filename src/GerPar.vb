''' <summary>
''' Generates a run of monthly installment receivables for the client selected in the ContasR grid.
''' On load, the form shows the name from that row's first cell and resets the inputs. The button
''' validates the input, asks for confirmation, then saves one ClnContas per installment through
''' GravarCr, refreshes ContasR's grid and closes. The grid's current row must stay on the same
''' client between load and click. KeyPress keeps the value box to digits and one decimal comma.
''' </summary>
Public Class GerPar

    Private Sub btnGerarPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerarPar.Click
        ' OrElse stops before the numeric comparison when either box is not numeric, so a zero or
        ' negative quantity is rejected here.
        If Not IsNumeric(txtParcela.Text) OrElse Not IsNumeric(txtQtd.Text) OrElse txtQtd.Text <= 0 Then
            MessageBox.Show("Informe o valor e a quantidade das parcelas")
            Exit Sub
        End If
        Dim opcao As Integer
        opcao = MessageBox.Show("Confirma os Dados para Gerar as Parcelas? ", txtQtd.Text & " Parcelas de " & txtParcela.Text, MessageBoxButtons.YesNo)
        If opcao = DialogResult.Yes Then
            Dim Meses As Integer
            Meses = 0
            ' A zero or negative value skips saving but still reaches the grid reload and closes
            ' the form.
            If txtParcela.Text > 0 Then
                Dim valor As String
                valor = txtParcela.Text
                ' Drops thousands dots and makes the decimal comma a dot, e.g. "1.234,56" becomes
                ' "1234.56".
                valor = Replace(valor, ".", "")
                valor = Replace(valor, ",", ".")
                ' Runs once per installment, e.g. quantity 3 gives Meses 0, 1 and 2.
                While txtQtd.Text > 0
                    With New ClnContas
                        ' Due date is the first date plus Meses months; AddMonths clamps to month
                        ' end, so 31/01 gives 28/02 or 29/02, then 31/03.
                        .Data = Format(dtpData.Value.AddMonths(Meses), "dd/MM/yyyy")
                        .Valor = valor
                        .Descricao = txtDescricao.Text
                        ' The client code comes from the fifth cell of the selected row, not the
                        ' name cell read at load.
                        .Codigo = ContasR.dgvClientes.CurrentRow.Cells(4).Value
                        .Controle = "A"
                        .Obs = ""
                        .ValorPg = 0
                        .DataPg = dtpData.Value.AddDays(Meses)
                        .Documento = txtDocumento.Text
                        .TipoDoc = "Contrato"
                        .Empresa = 0
                        .Referencia = ""
                        .GravarCr()
                    End With
                    ' Counts down the box itself, so it reads 0 after the loop.
                    txtQtd.Text = txtQtd.Text - 1
                    Meses = Meses + 1
                End While
                MessageBox.Show("Parcelas Geradas", "")
            End If
        Else
            ' No keeps the window and what was typed.
            Exit Sub
        End If
        ContasR.CarregaGrid()
        Me.Close()
    End Sub

    Private Sub GerPar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblCliente.Text = ContasR.dgvClientes.CurrentRow.Cells(0).Value
        txtDocumento.Clear()
        txtDescricao.Clear()
        txtQtd.Text = 0
        txtParcela.Text = 0.0
        txtDias.Text = 30

    End Sub

    Private Sub txtParcela_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtParcela.KeyPress
        ' Enter is swallowed, an empty box becomes 0, and focus moves to the next control.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            e.Handled = True
            If txtParcela.Text = "" Then
                txtParcela.Text = 0
            End If
            SendKeys.Send("{TAB}")
        End If
        ' A typed dot becomes a comma, so it passes the single-comma check below.
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
        ' Only one comma is allowed; Chr(0) discards the key.
        If e.KeyChar = "," And InStr(txtParcela.Text, ",") <> 0 Then
            e.KeyChar = Chr(0)
        ElseIf (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back And e.KeyChar <> "," Then
            e.KeyChar = Chr(0)
        End If
    End Sub
End Class
