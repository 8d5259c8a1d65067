' Loads the sale order whose number is in txtPedido into two grids on the form and works out the
' net order total shown in the text boxes. CarregaGrid binds the order's items, sets column widths
' and money formats, and colours the situation cell of marked rows. It then reads the gross total
' and the order discount through ClnVendas and shows the total net of the discount. CarregaGrid2
' binds the payment entries for the same order. Both rely on txtPedido already holding the order
' number, and both rebuild their grid from a fresh query each time they run.
Imports System.Data.SqlClient

Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach to these controls with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents txtNFeIM As System.Windows.Forms.TextBox
    Friend WithEvents btnMunicipio As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNFeObs As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtChavNFe As System.Windows.Forms.TextBox
    Friend WithEvents lblNFe As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtDescPed As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btnValidar As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnCancNFe As System.Windows.Forms.Button
    Friend WithEvents txtMotCancelamento As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtProtAutorizacao As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtNumNfe As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtNFRef1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNFRef2 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtRetornoNFe As System.Windows.Forms.TextBox
    Friend WithEvents dgvRetorno As System.Windows.Forms.DataGridView
    Friend WithEvents btnRecXML As System.Windows.Forms.Button
    Friend WithEvents btnEnvXML As System.Windows.Forms.Button
    Friend WithEvents btnVerNFe As System.Windows.Forms.Button
    Friend WithEvents cmbIndPag As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cmbTipCont As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtNFeUF As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents btnCarCor As System.Windows.Forms.Button
    Friend WithEvents txtEmailCli As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' Rebinds dgvItens to the first table returned for the current order, then fills txtDesconto
    ''' and txtTotal. txtTotal receives the gross total from TotalPedido minus the order's
    ''' descontoval.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim vendas As New ClnVendas
        dgvItens.DataSource = vendas.ListaItens(txtPedido.Text).Tables(0)

        dgvItens.AlternatingRowsDefaultCellStyle.BackColor = Color.Gainsboro

        ' Named lookups require these exact column names in the returned table, and a missing name
        ' throws here.
        dgvItens.Columns("seq").Width = 50
        dgvItens.Columns("descricao").Width = 240
        dgvItens.Columns("unid").Width = 40
        dgvItens.Columns("qtd").Width = 70
        dgvItens.Columns("valor").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("valor").Width = 70
        dgvItens.Columns("desconto").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("desconto").Width = 60
        dgvItens.Columns("total").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("total").Width = 70
        dgvItens.Columns("entregue").Width = 70
        dgvItens.Columns("observacao").Width = 210
        dgvItens.Columns("codigo").Width = 70
        dgvItens.Columns("sit").Width = 30
        dgvItens.Columns("RatDesc").DefaultCellStyle.Format = "C2"
        dgvItens.Columns("RatDesc").Width = 70
        dgvItens.Columns("Dev").Width = 40

        ' These indexes are positions, not names, so they depend on the column order of the query
        ' result. Index 16 needs at least seventeen columns.
        dgvItens.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvItens.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        dgvItens.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvItens.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        ' wdados is a form-level counter reused as the row index. The loop walks every bound row
        ' and paints cell 8 tomato when its value is exactly "E".
        wdados = 0
        Do While wdados <= dgvItens.RowCount - 1

            Dim LwSing As String
            LwSing = CType(dgvItens.Rows(wdados).Cells(8).Value, String)

            If CType(dgvItens.Rows(wdados).Cells(8).Value, String) = "E" Then
                dgvItens.Rows(wdados).Cells(8).Style.ForeColor = Color.Tomato

            End If
            wdados = wdados + 1
        Loop

        Dim totvenda As New ClnVendas
        ' Each reader is read once and closed before the next query is opened.
        Dim p As SqlDataReader = totvenda.TotalPedido(txtPedido.Text)

        Dim pdesc As String

        ' An empty result, or a WTotp value that cannot be assigned as text, leaves the total at 0
        ' rather than raising an error.
        If p.Read Then
            Try
                txtTotal.Text = p.Item("WTotp")
            Catch ex As Exception
                txtTotal.Text = 0
            End Try
        Else
            txtTotal.Text = 0
        End If
        p.Close()

        Dim dvenda As New ClnVendas
        Dim d As SqlDataReader = dvenda.PesquisaVenda(txtPedido.Text)

        ' When no order row is found, the discount is 0. Here pdesc is a String, and the
        ' comparison below converts it to a number, so any negative discount is clamped to zero.
        If d.Read Then
            pdesc = d.Item("descontoval")
        Else
            pdesc = 0
        End If
        d.Close()
        If pdesc < 0 Then
            pdesc = 0
        End If

        txtDesconto.Text = Format(Convert.ToDouble(pdesc), "##,##0.00")

        ' The subtraction runs on the raw total before formatting, which avoids parsing group
        ' separators. For example, WTotp 150 and descontoval 20 give txtDesconto "20.00" and
        ' txtTotal 130, which then formats as "130.00".
        txtTotal.Text = CType(txtTotal.Text, Double) - CType(pdesc, Double)
        txtTotal.Text = Format(Convert.ToDouble(txtTotal.Text), "##,##0.00")

    End Sub
    ''' <summary>
    ''' Rebinds dgvPgto to the payment rows of the current order. It touches no totals, so it can
    ''' run independently of CarregaGrid.
    ''' </summary>
    Private Sub CarregaGrid2()
        Dim vendas As New ClnVendas
        dgvPgto.DataSource = vendas.ListaCaixa(txtPedido.Text).Tables(0)

        dgvPgto.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan

        dgvPgto.Columns("sequencia").Width = 60
        dgvPgto.Columns("forma").Width = 140
        dgvPgto.Columns("valor").DefaultCellStyle.Format = "C2"
        dgvPgto.Columns("valor").Width = 90

        ' Like the items grid, these alignments use positional indexes, so they follow the column
        ' order of the ListaCaixa result rather than the column names set above.
        dgvPgto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvPgto.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
    End Sub
End Class
