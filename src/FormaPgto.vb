''' <summary>
''' Payment-form register (ClnFormaPgt). Code 1 to 99, typed here. Up to 10 instalment day
''' counts are kept in credito as 3-digit slots every 4 characters, filled from the first.
''' A click on a row loads it into the fields.
''' </summary>
Public Class FormaPgto

    ''' <summary>
    ''' The ten day-count boxes in slot order, where index i is the slot at offset i*4 of credito.
    ''' The array is built in Load, so Limpa, Credito and the row click fail with a null reference
    ''' if they run first.
    ''' </summary>
    Private Dias() As TextBox

    ''' <summary>
    ''' Rebinds the grid to the first table from Lista and then styles it, so it is called after
    ''' each write to show what is stored. Each named column must exist in that table, or
    ''' Columns.Item throws.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim Frm As New ClnFormaPgt
        dgv.DataSource = Frm.Lista().Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgv.Columns.Item("codigo").Width = 45
        dgv.Columns.Item("forma").Width = 150
        dgv.Columns.Item("estatus").Width = 45
        dgv.Columns.Item("tipoforma").Width = 45
        dgv.Columns.Item("gercred").Width = 45
        dgv.Columns.Item("credito").Width = 250
        dgv.Columns.Item("taxa").DefaultCellStyle.Format = "N2"
        dgv.Columns.Item("disporc").DefaultCellStyle.Format = "N2"
        dgv.Columns.Item("desconto").DefaultCellStyle.Format = "N2"
    End Sub

    ''' <summary>
    ''' Resets the form for a new entry. Every combo goes to its first item and the money fields get
    ''' the comma-decimal text "0,00", which Valor reads back as 0.
    ''' </summary>
    Private Sub Limpa()
        txtCodigo.Clear()
        txtForma.Clear()
        cmbEstatus.SelectedIndex = 0
        cmbTipo.SelectedIndex = 0
        cmbGerCred.SelectedIndex = 0
        For Each t As TextBox In Dias
            t.Clear()
        Next
        txtTaxa.Text = "0,00"
        txtDisporc.Text = "0,00"
        txtDesconto.Text = "0,00"
        txtBanco.Text = "0"
        txtCodigo.Focus()
    End Sub

    ' Selects the combo item that starts with the stored letter.
    Private Sub Seleciona(ByVal cmb As ComboBox, ByVal letra As String)
        For i As Integer = 0 To cmb.Items.Count - 1
            ' The loop does not stop at a match, so the last matching item wins. With no match the
            ' previous selection stays.
            If Microsoft.VisualBasic.Left(cmb.Items(i), 1) = Trim(letra) Then cmb.SelectedIndex = i
        Next
    End Sub

    ' Form text such as "2,50" to the dot-decimal text the data class takes; blank is 0.
    Private Function Valor(ByVal texto As String) As String
        ' IsNumeric and CDec follow the current culture, so on a comma-decimal culture "12,75"
        ' becomes 12.75 and is returned as "12.75".
        If Not IsNumeric(texto) Then Return "0"
        Return CDec(texto).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Each box with a value above 0 is written as three digits and a space. Blank or zero boxes
    ''' are skipped, so the rest move forward. For example, 30, blank, 60 gives "030 060 " padded to
    ''' 40 characters.
    ''' </summary>
    Private Function Credito() As String
        Dim wcred As String = ""
        For Each t As TextBox In Dias
            If Val(t.Text) > 0 Then wcred = wcred & Format(CInt(Val(t.Text)), "000") & " "
        Next
        Return wcred.PadRight(40)
    End Function

    Private Function Preenche(ByVal Frm As ClnFormaPgt) As Boolean
        ' A blank or zero code has Val 0 and is refused. In that case Frm is left unfilled, and
        ' both Gravar and Alterar stop on the False result.
        If Val(txtCodigo.Text) < 1 Or Trim(txtForma.Text) = "" Then
            MessageBox.Show("Digite o código (1 a 99) e a forma de pagamento")
            txtCodigo.Focus()
            Return False
        End If
        With Frm
            .codigo = txtCodigo.Text
            .forma = txtForma.Text
            .estatus = cmbEstatus.Text.Substring(0, 1)
            .tipoforma = cmbTipo.Text.Substring(0, 1)
            .gercred = cmbGerCred.Text.Substring(0, 1)
            .credito = Credito()
            .taxa = Valor(txtTaxa.Text)
            .disporc = Valor(txtDisporc.Text)
            .desconto = Valor(txtDesconto.Text)
            .banco = txtBanco.Text
        End With
        Return True
    End Function

    Private Sub FormaPgto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dias must be built before Limpa, which clears every box in it.
        Dias = New TextBox() {txtDia1, txtDia2, txtDia3, txtDia4, txtDia5, txtDia6, txtDia7, txtDia8, txtDia9, txtDia10}
        CarregaGrid()
        Limpa()
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellClick
        If dgv.CurrentRow Is Nothing Then Exit Sub
        With dgv.CurrentRow
            txtCodigo.Text = CStr(.Cells("codigo").Value)
            txtForma.Text = CStr(.Cells("forma").Value)
            Seleciona(cmbEstatus, CStr(.Cells("estatus").Value))
            Seleciona(cmbTipo, CStr(.Cells("tipoforma").Value))
            Seleciona(cmbGerCred, CStr(.Cells("gercred").Value))
            ' Padding to 40 keeps Substring(i * 4, 3) inside the text for short or empty values.
            ' For "030 060 ", slot 1 gives "060" and slots 2 to 9 give blanks.
            Dim wcred As String = CStr(.Cells("credito").Value).PadRight(40)
            For i As Integer = 0 To 9
                Dias(i).Text = Trim(wcred.Substring(i * 4, 3))
            Next
            ' Format with "0.00" uses the culture's separator, so 2.5 shows as "2,50" on a
            ' comma-decimal culture, and Valor can read it back.
            txtTaxa.Text = Format(.Cells("taxa").Value, "0.00")
            txtDisporc.Text = Format(.Cells("disporc").Value, "0.00")
            txtDesconto.Text = Format(.Cells("desconto").Value, "0.00")
            txtBanco.Text = CStr(.Cells("banco").Value)
        End With
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim Frm As New ClnFormaPgt
        If Not Preenche(Frm) Then Exit Sub
        ' A readable row from PesqForma means the code already exists, so Gravar only inserts new
        ' codes. Changes to an existing code go through Alterar.
        If Frm.PesqForma(txtCodigo.Text).Read Then
            MessageBox.Show("Código já cadastrado..")
            Exit Sub
        End If
        Frm.Gravar()
        CarregaGrid()
        Limpa()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        Dim Frm As New ClnFormaPgt
        If Not Preenche(Frm) Then Exit Sub
        ' There is no duplicate check and no Limpa here. The record with the typed code is updated
        ' and the fields stay filled.
        Frm.Alterar()
        CarregaGrid()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        If Val(txtCodigo.Text) < 1 Then
            MessageBox.Show("Selecione uma forma de pagamento")
            Exit Sub
        End If
        If MessageBox.Show("Deseja excluir o registro? " & txtForma.Text, txtCodigo.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim Frm As New ClnFormaPgt
            Frm.Excluir(txtCodigo.Text)
            CarregaGrid()
            Limpa()
        End If
    End Sub

    ' Code, day counts and bank take digits only.
    Private Sub Digitos_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCodigo.KeyPress, txtBanco.KeyPress, _
            txtDia1.KeyPress, txtDia2.KeyPress, txtDia3.KeyPress, txtDia4.KeyPress, txtDia5.KeyPress, _
            txtDia6.KeyPress, txtDia7.KeyPress, txtDia8.KeyPress, txtDia9.KeyPress, txtDia10.KeyPress
        ' Backspace is the only key besides 0 to 9 that gets through. Enter and other control
        ' characters are swallowed as well.
        If (e.KeyChar < "0" Or e.KeyChar > "9") And e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
