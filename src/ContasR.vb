''' <summary>
''' Contas a Receber: the customers (name in column 0, cod_cli in column 4, which GerPar reads
''' through the default instance) and the way into GerPar for the current customer.
''' </summary>
Public Class ContasR

    Public Sub CarregaGrid()
        Dim Clientes As New clnClientes
        Dim wnome As String = txtNome.Text
        dgvClientes.DataSource = Clientes.ListaCli(wnome).Tables(0)

        dgvClientes.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        ' By position: ListaCli's plain column names come back in the table's own spelling.
        dgvClientes.Columns.Item(0).Width = 230
        dgvClientes.Columns.Item(1).Width = 120
        dgvClientes.Columns.Item(2).Width = 90
        dgvClientes.Columns.Item(3).Width = 110
        dgvClientes.Columns.Item(4).Width = 50
    End Sub

    Private Sub ContasR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregaGrid()
    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        CarregaGrid()
    End Sub

    Private Sub btnGerPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerPar.Click
        ' GerPar reads the current row while it loads.
        If dgvClientes.CurrentRow Is Nothing Then Exit Sub
        GerPar.ShowDialog()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
