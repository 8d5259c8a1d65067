''' <summary>
''' Contas a Pagar: the suppliers (code in column 0, name in column 1, which GerParCP reads through
''' the default instance) and the way into GerParCP for the current supplier.
''' </summary>
Public Class ContasP

    Public Sub CarregaGrid()
        Dim Fornec As New ClnFornecedor
        dgvFornecedor.DataSource = Fornec.Lista(txtNome.Text).Tables(0)

        dgvFornecedor.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgvFornecedor.Columns.Item("Codigo").Width = 50
        dgvFornecedor.Columns.Item("Nome").Width = 330
        dgvFornecedor.Columns.Item("Telefone").Width = 110
    End Sub

    Private Sub ContasP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregaGrid()
    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        CarregaGrid()
    End Sub

    Private Sub btnGerParCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerParCP.Click
        ' GerParCP reads the current row while it loads.
        If dgvFornecedor.CurrentRow Is Nothing Then Exit Sub
        GerParCP.ShowDialog()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
