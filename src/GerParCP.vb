''' <summary>
''' Generates a series of monthly payable installments for the supplier selected in ContasP's grid.
''' On load, the form shows that supplier's name and resets its fields. The button checks the
''' description, value and count, asks for confirmation, then creates one ClnContas per installment
''' with the same value, description and document, and saves each with GravarPg. It then reloads
''' ContasP's grid and closes. The value box's key filter limits its text to digits and one comma,
''' which the button converts to dot-decimal form.
''' </summary>
Public Class GerParCP

    Private Sub btnGerarPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerarPar.Click

        If txtDescricao.Text.Length < 1 Then
            MessageBox.Show("É necessário informar a descrição")
            Exit Sub
        ElseIf Not IsNumeric(txtParcela.Text) OrElse Not IsNumeric(txtQtd.Text) OrElse CDbl(txtQtd.Text) <= 0 Then
            MessageBox.Show("Informe o valor e a quantidade das parcelas")
            Exit Sub
        Else

            Dim opcao As Integer = MessageBox.Show("Confirma os Dados para Gerar as Parcelas? ", txtQtd.Text + " Parcelas de " + txtParcela.Text, MessageBoxButtons.YesNo)

            If opcao = DialogResult.Yes Then

                Dim meses As Integer = 0
                ' With a value of zero or less, nothing is saved and no message appears, but the
                ' form still reloads the grid and closes.
                If CDbl(txtParcela.Text) > 0 Then
                    Dim valor As String
                    valor = txtParcela.Text
                    ' Dots are taken as thousands separators and the comma as decimal, so
                    ' "1.234,56" is stored as "1234.56".
                    valor = Replace(valor, ".", "")
                    valor = Replace(valor, ",", ".")

                    ' Counts down the text box itself, so a fractional count runs extra times: 2,5
                    ' gives three installments.
                    Do While CDbl(txtQtd.Text) > 0

                        Dim contas As New ClnContas
                        With contas
                            ' meses starts at 0, so the first installment falls on the picked date.
                            ' AddMonths clamps to month end: 31/01 becomes 28/02 or 29/02.
                            .Data = Format(dtpData.Value.AddMonths(meses), "dd/MM/yyyy")
                            .Valor = valor
                            .Descricao = txtDescricao.Text
                            ' Every installment is tied to the supplier code in column 0 of
                            ' ContasP's current row.
                            .Codigo = CStr(ContasP.dgvFornecedor.CurrentRow.Cells(0).Value)
                            .Controle = "A"
                            .Obs = ""
                            .ValorPg = 0
                            ' DataPg is offset by meses in days rather than months, so the third
                            ' installment gets the picked date plus 2 days. It is also formatted
                            ' by culture, not as dd/MM/yyyy.
                            .DataPg = CStr(dtpData.Value.AddDays(meses))
                            .Documento = txtDocumento.Text
                            .TipoDoc = "Boleto"
                            .Empresa = 0
                            .Referencia = ""
                        End With
                        contas.GravarPg()
                        txtQtd.Text = CStr(CDbl(txtQtd.Text) - 1)
                        meses = meses + 1

                    Loop

                    MessageBox.Show("Parcelas Geradas", "")

                End If

            Else
                ' No keeps the window and what was typed.
                Exit Sub
            End If

        End If

        ' This line is reached after saving, and also when the value is zero or less.
        ContasP.CarregaGrid()
        Me.Close()

    End Sub

    Private Sub GerParCP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Column 1 of the same row supplies the name shown. Any error while loading is
            ' swallowed.
            lblCliente.Text = CStr(ContasP.dgvFornecedor.CurrentRow.Cells(1).Value)

            txtDocumento.Clear()
            txtDescricao.Clear()

            txtQtd.Text = 0
            txtParcela.Text = 0.0
            txtDias.Text = 30
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtParcela_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParcela.KeyPress
        If e.KeyChar = System.Convert.ToChar(Keys.Return) Then
            e.Handled = True
            ' Enter moves focus on like Tab and fills an empty box with 0.
            If txtParcela.Text = "" Then txtParcela.Text = 0
            SendKeys.Send("{TAB}")
        End If
        ' Mapping "." to "," leaves one decimal separator to check; Backspace (8) stays allowed.
        If e.KeyChar = "."c Then e.KeyChar = ","c
        ' Zeroing KeyChar drops the keystroke, so a second comma never reaches the text.
        If e.KeyChar = ","c And InStr(txtParcela.Text, ",") <> 0 Then
            e.KeyChar = ChrW(0)
        ElseIf (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back And e.KeyChar <> ","c Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
End Class
