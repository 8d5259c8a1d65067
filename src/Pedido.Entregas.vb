Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    Private WithEvents m_PrintDocument1 As System.Drawing.Printing.PrintDocument
    Private WithEvents m_PrintDocument2 As System.Drawing.Printing.PrintDocument
    Private WithEvents m_PrintDocument3 As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Binds the deliveries of the order typed in txtPedido to dgvEntrega, then sets widths and
    ''' alignment. A failure is shown, and the grid may be left partly formatted.
    ''' </summary>
    Private Sub CarregaGrid()
        ' A failed load leaves the previous data or none, and a failed step skips only the steps
        ' after it.
        Try
            Dim ntsEntrega As New ClnEntregas
            ' Only the first table of the returned set is bound. Surrounding spaces are stripped
            ' from the order number before the lookup.
            Me.dgvEntrega.DataSource = ntsEntrega.ListaEntrega(Trim(Me.txtPedido.Text)).Tables(0)
            Me.dgvEntrega.AlternatingRowsDefaultCellStyle.BackColor = Color.Silver
            ' Ajusta cabecalho da grade
            Me.dgvEntrega.Columns("Data").Width = 70
            ' Each name must match a column of the bound table. A missing name throws, which skips
            ' every remaining width and alignment.
            Me.dgvEntrega.Columns("pedido").Width = 50
            Me.dgvEntrega.Columns("descricao").Width = 180
            Me.dgvEntrega.Columns("obs").Width = 180
            Me.dgvEntrega.Columns("qtd").Width = 60
            Me.dgvEntrega.Columns("motorista").Width = 100
            Me.dgvEntrega.Columns("st").Width = 30
            ' These columns are chosen by zero-based position rather than by name, so they depend
            ' on the column order of the returned table.
            With dgvEntrega.Columns(3)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgvEntrega.Columns(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgvEntrega.Columns(6)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
        Catch ex As Exception
            MessageBox.Show("Erro ao carregar as entregas: " & ex.Message, "Erro")
        End Try

    End Sub

End Class
