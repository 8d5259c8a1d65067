Imports PrivoVia

''' <summary>Principal's own jobs: order and delivery grids, date change, refresh, backups, unlock,
''' order to quote, exit.</summary>
<Collection("Banco")>
Public Class PrincipalTestes

    ''' <summary>
    ''' Shared database fixture for the "Banco" collection, handed in by xUnit through the
    ''' constructor; its Pasta is the folder under which the backup tests look for the written
    ''' files.
    ''' </summary>
    Private ReadOnly banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        Me.banco = banco
    End Sub

    ''' <summary>A fresh main window opened by a level-7 user.</summary>
    Private Shared Function Abre() As Principal
        ' The current window is closed before the level is set. The next Show then loads it again
        ' as a level-7 user, so rows that a test inserted just before are read into the grids.
        Formularios.Principal.Close()
        Formularios.Login.wAcesso = "7"
        Formularios.Principal.Show()
        Return Formularios.Principal
    End Function

    ''' <summary>An order of that date and name; returns its number.</summary>
    Private Shared Function NovoPedido(ByVal data As Date, ByVal nome As String, Optional ByVal estatus As String = "O", Optional ByVal abre As String = "") As String
        ' Every order gets value 150.5, type 'V' and printed flag 'I'. Estatus defaults to "O" and
        ' PedidoAbre to empty; the unlock test passes "B" for PedidoAbre.
        Executa("INSERT INTO Pedido (data, nome, valor, tipopedido, impresso, estatus, PedidoAbre) VALUES (@d, @n, 150.5, 'V', 'I', @e, @a)",
            New SqlClient.SqlParameter("@d", data), New SqlClient.SqlParameter("@n", nome), New SqlClient.SqlParameter("@e", estatus), New SqlClient.SqlParameter("@a", abre))
        ' The new number is read back as MAX(numPedido), which relies on no other order being
        ' inserted between the two statements.
        Return CStr(Valor("SELECT MAX(numPedido) FROM Pedido"))
    End Function

    Private Shared Function Pedido(ByVal numero As String, ByVal coluna As String) As Object
        ' The column name goes straight into the SQL text, and CInt turns the number into an
        ' integer, so a non-numeric number throws before the query runs.
        Return Valor("SELECT " & coluna & " FROM Pedido WHERE numPedido = " & CInt(numero))
    End Function

    Private Shared Function Linha(ByVal grade As DataGridView, ByVal numero As String) As DataGridViewRow
        ' Compares the first cell of each row with the number and returns Nothing when no row
        ' matches. The tests use that Nothing to prove an order is not listed.
        Return grade.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells(0).Value) = numero)
    End Function

    <Fact>
    Public Sub AbreMostraPedidosEEntregasDaLinha()
        Dim numero As String = NovoPedido(Date.Today.AddDays(-2), "CLIENTE PRINCIPAL")
        Executa("INSERT INTO Produtos (descricao) VALUES ('AREIA PRINCIPAL')")
        ' The delivery points to MAX(codigo), the product inserted on the line above, with
        ' quantity 2, driver ZECA and status 'E'.
        Executa("INSERT INTO Entregas (data, numpedido, qtd, cod_pro, motorista, estatus) SELECT @d, @p, 2, MAX(codigo), 'ZECA', 'E' FROM Produtos",
            New SqlClient.SqlParameter("@d", Date.Today), New SqlClient.SqlParameter("@p", CInt(numero)))
        Dim f As Principal = Abre()
        Try
            Dim pedido As DataGridViewRow = Linha(f.dgvPedidos, numero)
            Assert.Equal("CLIENTE PRINCIPAL", pedido.Cells("Nome").Value)
            Assert.Equal(350, f.dgvPedidos.Columns("NFe").Width)
            ' Setting CurrentCell alone does not fill the deliveries. The click handler has to
            ' run, and it loads dgvEntrega for the selected order: one row here.
            f.dgvPedidos.CurrentCell = pedido.Cells(0)
            Dispara(f.dgvPedidos, "OnClick", EventArgs.Empty)
            Assert.Equal(1, f.dgvEntrega.RowCount)
            Assert.Equal("AREIA PRINCIPAL", f.dgvEntrega.Rows(0).Cells("descricao").Value)
            Assert.Equal(30, f.dgvEntrega.Columns("st").Width)
        Finally
            ' Hidden rather than closed; the next Abre closes it before reopening.
            f.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub MudarDataERelogioRecarregamPedidos()
        Dim antigo As String = NovoPedido(Date.Today.AddDays(-40), "CLIENTE ANTIGO")
        Dim f As Principal = Abre()
        Try
            ' An order 40 days back is outside the list loaded on opening. Moving the date to 35
            ' days back brings it in, since the date change reloads the grid at once.
            Assert.Null(Linha(f.dgvPedidos, antigo))
            f.dtpData.Value = Date.Today.AddDays(-35)
            Assert.NotNull(Linha(f.dgvPedidos, antigo))
            Dim novo As String = NovoPedido(Date.Today.AddDays(-36), "CLIENTE NOVO")
            ' After the order is inserted, 19 timer ticks leave the grid as it was. The grid
            ' reloads only on the twentieth tick, and that reload is when the new order appears.
            For i As Integer = 1 To 19
                Dispara(f.Timer1, "OnTick")
            Next
            Assert.Null(Linha(f.dgvPedidos, novo))
            Dispara(f.Timer1, "OnTick")
            Assert.NotNull(Linha(f.dgvPedidos, novo))
        Finally
            f.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub BackupLocalEEmDispositivo()
        ' The CNPJ digits without punctuation go into the local backup name, so
        ' "12.345.678/0001-90" gives SGEventos12345678000190.bak.
        Formularios.Login.wEmpreCnpj = "12.345.678/0001-90"
        Dim f As Principal = Abre()
        Try
            Assert.Equal({"BackUp realizado."}, Responde(DialogResult.OK, Nothing, Sub() f.BackupLocalToolStripMenuItem.PerformClick()))
            Assert.True(File.Exists(Path.Combine(banco.Pasta, "backup", "C", "Backup", "SGEventos12345678000190.bak")))
            ' The device backup takes the drive letter from the answered input, "E" here. It
            ' writes SGEventos.bak with no CNPJ in the name.
            Assert.Equal({"BackUp realizado."}, Responde(DialogResult.OK, "E", Sub() f.BackupEmDispositivoToolStripMenuItem.PerformClick()))
            Assert.True(File.Exists(Path.Combine(banco.Pasta, "backup", "E", "SGEventos.bak")))
            ' With no drive given, no message is shown at all.
            Assert.Empty(Responde(DialogResult.OK, Nothing, Sub() f.BackupEmDispositivoToolStripMenuItem.PerformClick()))
        Finally
            f.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub DesbloquearEventoLiberaPedido()
        Dim numero As String = NovoPedido(Date.Today, "CLIENTE BLOQUEADO", abre:="B")
        Dim f As Principal = Abre()
        Try
            ' Entering the order number clears its PedidoAbre flag from "B" to empty without
            ' showing any message.
            Assert.Empty(Responde(DialogResult.OK, numero, Sub() f.DesbloquearEventoToolStripMenuItem.PerformClick()))
            Assert.Equal("", Pedido(numero, "PedidoAbre"))
        Finally
            f.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub TrocarPedidoPorOrcamentoERegistra()
        Dim numero As String = NovoPedido(Date.Today, "CLIENTE TROCA", estatus:="P")
        Dim f As Principal = Abre()
        Try
            ' The user name written to Ocorrencias is read from the Login form's user box, so it
            ' is set before the menu is used.
            Formularios.Login.UsernameTextBox.Text = "caixa"
            Responde(DialogResult.OK, numero, Sub() f.TrocarPedidoPOrcamentoToolStripMenuItem.PerformClick())
            Assert.Equal("O", Pedido(numero, "estatus"))
            Assert.Equal("caixa", Valor("SELECT usuario FROM Ocorrencias WHERE ocorrencia = @o",
                New SqlClient.SqlParameter("@o", "Pedido " & numero & " foi transformado em Orçamento")))
            ' Now a quote, it is no closed order any more: the error shows and nothing more is recorded.
            Assert.Equal({"Erro ao transformar o Pedido em Orçamento" & vbCrLf & "Não há pedido fechado com o número " & numero},
                Responde(DialogResult.OK, numero, Sub() f.TrocarPedidoPOrcamentoToolStripMenuItem.PerformClick()))
            ' The count stays at one: the failed second attempt records no further occurrence.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM Ocorrencias WHERE ocorrencia = @o",
                New SqlClient.SqlParameter("@o", "Pedido " & numero & " foi transformado em Orçamento"))))
        Finally
            f.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub NivelAbaixoDe5TravaMenus()
        Formularios.Principal.Close()
        ' The level is set before Show because the menus are enabled or disabled as the window
        ' loads.
        Formularios.Login.wAcesso = "4"
        Dim f As Principal = Formularios.Principal
        f.Show()
        Try
            Assert.False(f.UtilitariosToolStripMenuItem.Enabled)
            Assert.False(f.FinanceiroToolStripMenuItem.Enabled)
            Assert.True(f.ClientesToolStripMenuItem.Enabled)
        Finally
            ' Closed rather than hidden so that a later test does not reuse this level-4 window.
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SairFechaLoginEPrincipal()
        ' Sair disposes Login as well. These two values are saved first and written back through
        ' Formularios.Login afterwards, so later tests find them set.
        Dim linha1 As String = Formularios.Login.wLinha1
        Dim conexao As String = Formularios.Login.wcxbanco
        Dim login As Login = Formularios.Login
        Dim f As Principal = Abre()
        Try
            f.SairToolStripMenuItem.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.True(login.IsDisposed)
        Finally
            Formularios.Login.wLinha1 = linha1
            Formularios.Login.wcxbanco = conexao
        End Try
    End Sub

End Class
