''' <summary>
''' The contracts of the customer loaded in Clientes (TextBox3 = cod_cli): the orders behind their
''' receivables, one row per item, as clnClientes.ListaPedidoTodos returns them.
''' </summary>
Public Class AbreContrato

    Private Sub AbreContrato_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim wcodigo As String = Clientes.TextBox3.Text
        lblCliente.Text = Clientes.txtNome.Text

        Dim Cli As New clnClientes
        dgv.DataSource = Cli.ListaPedidoTodos(wcodigo).Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        ' By position: the plain column names come back in the tables' own spelling.
        dgv.Columns.Item(0).Width = 70
        dgv.Columns.Item(1).Width = 60
        dgv.Columns.Item(2).Width = 300
        dgv.Columns.Item(3).Width = 60
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
