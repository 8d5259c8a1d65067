''' <summary>
''' Supplier register: the suppliers that Contas a Pagar lists. A click on a row loads it into the
''' fields; Gravar adds the fields as a new supplier, Alterar and Excluir act on the loaded code.
''' </summary>
Public Class Fornecedor

    ''' <summary>
    ''' Reloads the grid with the search text as Lista's filter and restyles it. The Codigo, Nome
    ''' and Telefone columns must be in the returned table.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim Fornec As New ClnFornecedor
        dgv.DataSource = Fornec.Lista(txtPesquisa.Text).Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgv.Columns.Item("Codigo").Width = 50
        dgv.Columns.Item("Nome").Width = 330
        dgv.Columns.Item("Telefone").Width = 110
    End Sub

    ''' <summary>
    ''' Focus goes to the name because the code is never typed: Gravar sends only the name and
    ''' phone.
    ''' </summary>
    Private Sub Limpa()
        txtCodigo.Clear()
        txtNome.Clear()
        txtTelefone.Clear()
        txtNome.Focus()
    End Sub

    Private Sub Fornecedor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregaGrid()
    End Sub

    Private Sub txtPesquisa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPesquisa.TextChanged
        ' Every change of the search text queries again.
        CarregaGrid()
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellClick
        If dgv.CurrentRow Is Nothing Then Exit Sub
        ' Cells are read by position, so code, name and phone must stay the first three columns of
        ' Lista's table.
        txtCodigo.Text = CStr(dgv.CurrentRow.Cells(0).Value)
        txtNome.Text = CStr(dgv.CurrentRow.Cells(1).Value)
        txtTelefone.Text = CStr(dgv.CurrentRow.Cells(2).Value)
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        ' Only the name is required, and no duplicate check is made, so the same name can be added
        ' twice.
        If Trim(txtNome.Text) = "" Then
            MessageBox.Show("Digite o nome do fornecedor")
            txtNome.Focus()
            Exit Sub
        End If
        Dim Fornec As New ClnFornecedor
        With Fornec
            .Nome = txtNome.Text
            .Telefone = txtTelefone.Text
        End With
        Fornec.Gravar()
        CarregaGrid()
        Limpa()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        ' Alterar needs a code loaded from the grid and a name. The fields stay filled after the
        ' update.
        If txtCodigo.Text = "" Or Trim(txtNome.Text) = "" Then
            MessageBox.Show("Selecione um fornecedor")
            Exit Sub
        End If
        Dim Fornec As New ClnFornecedor
        With Fornec
            .Codigo = txtCodigo.Text
            .Nome = txtNome.Text
            .Telefone = txtTelefone.Text
        End With
        Fornec.Alterar()
        CarregaGrid()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        ' Deletion goes by the loaded code, after a Yes in a box titled with that code.
        If txtCodigo.Text = "" Then
            MessageBox.Show("Selecione um fornecedor")
            Exit Sub
        End If
        If MessageBox.Show("Deseja excluir o registro? " & txtNome.Text, txtCodigo.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim Fornec As New ClnFornecedor
            Fornec.Excluir(txtCodigo.Text)
            CarregaGrid()
            Limpa()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
