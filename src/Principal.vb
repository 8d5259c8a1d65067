' Main window of the application, driven by its event handlers. On load it may start the external
' NFe helper programs, fills two grids (recent orders, and the deliveries of the selected order),
' writes session details from the Login form into the status bar, and disables menus below access
' level 5. A timer counts ticks to refresh both grids and runs a SQL Server backup at 13:00. Most
' menu and panel handlers only open other forms: some modally with ShowDialog, others modelessly
' with Activate/Show. Three handlers back up the database, and two ask for an order number and
' hand it to ClnVendas. CarregaGrid2 reads dgvPedidos.CurrentRow, so callers run it after
' CarregaGrid.
Imports System.Net
Public Class Principal
    ''' <summary>
    ''' Tick counter shared only with Timer1_Tick, which resets it to 0 on reaching 20, so the grids
    ''' reload on every 20th tick.
    ''' </summary>
    Private wConta As Integer = 0

    ''' <summary>
    ''' Binds dgvPedidos to the first table from ClnVendas.LstStatusPedido, then sizes, formats and
    ''' aligns its columns.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim cln As New ClnVendas
        With cln
            ' The picker's own day goes into the Data property. The start of the window, 15 days
            ' earlier, is passed as the method argument. Both are dd/MM/yyyy strings.
            .Data = Trim(Format(dtpData.Value, "dd/MM/yyyy"))
        End With
        dgvPedidos.DataSource = cln.LstStatusPedido(Trim(Format(dtpData.Value.AddDays(-15), "dd/MM/yyyy"))).Tables(0)
        dgvPedidos.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        ' Columns are looked up by name, so these names must match what LstStatusPedido returns. A
        ' missing name throws here, and nothing in this method catches it.
        dgvPedidos.Columns("Pedido").Width = 80
        dgvPedidos.Columns("TP").Width = 30
        dgvPedidos.Columns("Impresso").Width = 30
        ' C2 shows valor as currency with two decimals in the current culture.
        dgvPedidos.Columns("valor").DefaultCellStyle.Format = "C2"
        dgvPedidos.Columns("valor").Width = 90
        dgvPedidos.Columns("Nome").Width = 280
        dgvPedidos.Columns("Data").Width = 80
        dgvPedidos.Columns("NFe").Width = 350

        ' These settings go by position and depend on the column order of the result set. Column 4
        ' is skipped and keeps the default alignment.
        With dgvPedidos.Columns(0)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With
        With dgvPedidos.Columns(1)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With
        With dgvPedidos.Columns(2)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
        With dgvPedidos.Columns(3)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With
        With dgvPedidos.Columns(5)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With

    End Sub
    ''' <summary>
    ''' Lists the deliveries of the order in the current row of dgvPedidos. Any exception is
    ''' swallowed, for example when the grid has no current row, and dgvEntrega then keeps its
    ''' previous contents.
    ''' </summary>
    Private Sub CarregaGrid2()
        Dim cln As ClnEntregas
        Try
            cln = New ClnEntregas
            ' The first cell of the current order row is the key given to LstEnt.
            dgvEntrega.DataSource = cln.LstEnt(CStr(dgvPedidos.CurrentRow.Cells(0).Value)).Tables(0)
            dgvEntrega.AlternatingRowsDefaultCellStyle.BackColor = Color.Silver
            dgvEntrega.Columns("Data").Width = 70
            dgvEntrega.Columns("descricao").Width = 180
            dgvEntrega.Columns("qtd").Width = 60
            dgvEntrega.Columns("motorista").Width = 110
            dgvEntrega.Columns("st").Width = 30
            With dgvEntrega.Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With
            With dgvEntrega.Columns(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closes the Login form as well as this one.
    ''' </summary>
    Private Sub SairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SairToolStripMenuItem.Click
        Login.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs two independent jobs on each tick: the periodic grid refresh and the 13:00 backup
    ''' check.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        wConta += 1
        ' Reload happens on tick 20, the counter returns to 0, and the next reload is on tick 40
        ' overall.
        If wConta = 20 Then

            wConta = 0
            CarregaGrid()
            CarregaGrid2()
        End If
        ' DateTime.Now is converted implicitly to text in the current culture's format.
        ToolStripStatusLabel1.Text = DateTime.Now
        ' Matches only when the culture's short time format gives 24-hour "HH:mm"; a 12-hour
        ' format never produces "13:00".
        If FormatDateTime(DateTime.Now.ToString(), DateFormat.ShortTime) = "13:00" Then
            ToolStripStatusLabel6.Text = " O Backup foi iniciado..."
            Dim objCnn As New SqlClient.SqlConnection
            Dim objCom As New SqlClient.SqlCommand
            ' File name is the month number, then SGEventos, then the CNPJ with dots, slashes,
            ' dashes and spaces removed. For example, month 3 and CNPJ 12.345.678/0001-90 give
            ' C:\Backup\3SGEventos12345678000190.bak. Each month number therefore has one file,
            ' overwritten on every run in that month.
            Dim path As String = "C:\Backup\" & Trim(DateTime.Now.Month.ToString()) & "SGEventos" & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & ".bak"
            objCnn.ConnectionString = Login.wcxbanco.ToString

            Try


                objCnn.Open()
                objCom.Connection = objCnn
                ' WITH INIT overwrites any backup sets already in the file. The path travels as a
                ' parameter, not as concatenated SQL. SQL Server resolves the disk path on the
                ' server machine.
                Dim query As String = "BACKUP DATABASE [DB_Eventos] to disk = @path WITH INIT"
                objCom.CommandText = query
                objCom.Parameters.AddWithValue("@path", path)
                objCom.ExecuteNonQuery()
                objCnn.Close()
                ToolStripStatusLabel6.Text = " O Backup foi Realizado..."
                ' Busy-waits until the clock leaves 13:00, so later ticks in that minute cannot
                ' start a second backup. No ticks are handled and the grids do not refresh while
                ' it waits.
                While FormatDateTime(DateTime.Now.ToString(), DateFormat.ShortTime) = "13:00"
                    ToolStripStatusLabel6.Text = " O Backup foi Realizado..."
                End While
            Catch ex As Exception
                ToolStripStatusLabel6.Text = " Erro ao efetuar cópia de segurança: " & ex.Message
            Finally
                ' Repeats Close for the error path; SqlConnection.Close may be called on an
                ' already closed connection.
                objCnn.Close()
            End Try

        End If

    End Sub

    Private Sub UsuáriosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsuáriosToolStripMenuItem.Click
        Usuarios.ShowDialog()
    End Sub

    ''' <summary>
    ''' Form setup. CarregaGrid must run before CarregaGrid2 so that dgvPedidos has a current row.
    ''' </summary>
    Private Sub Principal_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' With wTermImpNFe set to "S", each helper executable is started only if no process of
        ' that name is running. Start failures are ignored, and the NFe panel is shown only in
        ' this mode.
        If Login.wTermImpNFe = "S" Then
            Dim pro As Process() = Process.GetProcessesByName("uninfe")
            If pro.Length > 0 Then
            Else
                Try
                    Process.Start("C:\Unimake\UniNFe\uninfe.exe")
                Catch ex As Exception
                End Try
            End If
            pro = Process.GetProcessesByName("ACBrMonitor")
            If pro.Length > 0 Then
            Else
                Try
                    Process.Start("C:\ACBrMonitorPLUS\ACBrMonitor.exe")
                Catch ex As Exception
                End Try
            End If
            PlNFe.Visible = True
        Else
            PlNFe.Visible = False
        End If


        CarregaGrid()
        CarregaGrid2()
        ToolStripStatusLabel3.Text = Login.UsernameTextBox.Text
        ' Builds the label from the character codes at positions 5 to 8 of wChv_Key, so the key
        ' needs at least 9 characters or Substring throws. Characters A, B, C, D would give
        ' "Chave: {65-6667-68}", with no dash between the 2nd and 3rd codes.
        ToolStripStatusLabel4.Text = "Chave: {" _
            & Asc(Trim(Login.wChv_Key.ToString.Substring(5, 1))) & "-" _
            & Asc(Trim(Login.wChv_Key.ToString.Substring(6, 1))) _
            & Asc(Trim(Login.wChv_Key.ToString.Substring(7, 1))) & "-" _
            & Asc(Trim(Login.wChv_Key.ToString.Substring(8, 1))) & "}"
        ToolStripStatusLabel2.Text = ObtemEnderecoIP()
        ToolStripStatusLabel5.Text = Login.wEmpreNome
        ' Below access level 5, the financial, user, product, utility, expense, statistics and
        ' order-to-quote entries are disabled. Nothing re-enables them in this form.
        If Login.wAcesso < 5 Then
            PlContasR.Enabled = False
            FinanceiroToolStripMenuItem.Enabled = False
            UsuáriosToolStripMenuItem.Enabled = False
            ProdutosEServiçosToolStripMenuItem.Enabled = False
            UtilitariosToolStripMenuItem.Enabled = False
            PlDespesas.Enabled = False
            PlEstatistica.Enabled = False
            TrocarPedidoPOrcamentoToolStripMenuItem.Enabled = False

        End If

        ' Only the value "A" counts as an active contract; any other value shows the no-contract
        ' text.
        If Login.wwwSTCont = "A" Then
            ToolStripStatusLabel7.Text = " Ativo... Ult. Atualização.." & Login.wVerSistema
        Else
            ToolStripStatusLabel7.Text = "Sem Contrato - Ult. Atualização.." & Login.wVerSistema

        End If

    End Sub

    ''' <summary>
    ''' Uses the default form instance: Activate brings an already open window forward, and Show
    ''' opens it modelessly if it is closed.
    ''' </summary>
    Private Sub ClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientesToolStripMenuItem.Click
        Clientes.Activate()
        Clientes.Show()
    End Sub

    Private Sub ContasAPagarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContasAPagarToolStripMenuItem.Click
        ContasP.Activate()
        ContasP.Show()
    End Sub

    Private Sub ContasAReceberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContasAReceberToolStripMenuItem.Click
        ContasR.Activate()
        ContasR.Show()

    End Sub

    Private Sub FolhaCaixaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolhaCaixaToolStripMenuItem.Click
        FolhaCaixa.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Bancos.ShowDialog()
    End Sub

    Private Sub FormaDePagamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormaDePagamentosToolStripMenuItem.Click
        FormaPgto.ShowDialog()
    End Sub

    Private Sub PLCliente_Click(sender As System.Object, e As System.EventArgs) Handles PLCliente.Click
        Clientes.Activate()
        Clientes.Show()
    End Sub

    Private Sub LançamentoDePagamentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LançamentoDePagamentosToolStripMenuItem.Click
        DespFun.ShowDialog()
    End Sub

    Private Sub PlDespesas_Click(sender As System.Object, e As System.EventArgs) Handles PlDespesas.Click
        DespFun.ShowDialog()
    End Sub

    Private Sub EstatisticasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstatisticasToolStripMenuItem.Click
        Estatisticas.Activate()
        Estatisticas.Show()
    End Sub

    Private Sub PlEstatistica_Click(sender As System.Object, e As System.EventArgs) Handles PlEstatistica.Click
        Estatisticas.Activate()
        Estatisticas.Show()
    End Sub

    Private Sub FuncionariosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FuncionariosToolStripMenuItem.Click
        Funcionarios.Activate()
        Funcionarios.Show()
    End Sub

    Private Sub FornecedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FornecedoresToolStripMenuItem.Click
        Fornecedor.Activate()
        Fornecedor.Show()
    End Sub

    Private Sub PlFornecedor_Click(sender As System.Object, e As System.EventArgs) Handles PlFornecedor.Click
        Fornecedor.Activate()
        Fornecedor.Show()
    End Sub

    Private Sub ValeTransporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValeTransporteToolStripMenuItem.Click
        ValeTransporte.Activate()
        ValeTransporte.Show()
    End Sub

    ''' <summary>
    ''' Takes the first entry of the host's address list. IPAddress.Address is defined only for IPv4
    ''' addresses, so the result depends on an IPv4 address coming first.
    ''' </summary>
    Public Shared Function ObtemEnderecoIP() As String
        Dim Host As IPHostEntry
        Host = Dns.GetHostByName(Dns.GetHostName())
        Dim miIp As New IPAddress(Host.AddressList(0).Address)
        ObtemEnderecoIP = miIp.ToString
    End Function

    ''' <summary>
    ''' Asks for a drive letter, with D as the default. Entering E gives the path E:\SGEventos.bak;
    ''' cancelling returns "" and nothing happens.
    ''' </summary>
    Private Sub BackupEmDispositivoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupEmDispositivoToolStripMenuItem.Click
        Dim Disco As Object = InputBox("Informe Em Qual Unidade Será Realizado o BackUp ", "BackUp Geral dos Dados", "D", 200, 200)
        'faz backup
        If Disco <> "" Then

            Dim objCnn As New SqlClient.SqlConnection
            Dim objCom As New SqlClient.SqlCommand
            ' Same fixed name on every drive, so WITH INIT replaces the previous backup on that
            ' drive.
            Dim path As String = Disco & ":\SGEventos.bak"
            objCnn.ConnectionString = Login.wcxbanco.ToString
            Try
                objCnn.Open()
                objCom.Connection = objCnn
                Dim query As String = "BACKUP DATABASE [DB_Eventos] to disk = @path WITH INIT"
                objCom.CommandText = query
                objCom.Parameters.AddWithValue("@path", path)
                objCom.ExecuteNonQuery()
                objCnn.Close()
                MsgBox("BackUp realizado.")
            Catch ex As Exception
                MsgBox("Erro ao efetuar cópia de segurança" & vbCrLf & ex.Message)
            Finally
                objCnn.Close()
            End Try

        End If


    End Sub


    ''' <summary>
    ''' Unlike the 13:00 backup, the name has no month prefix, so one file per company is
    ''' overwritten on every run.
    ''' </summary>
    Private Sub BackupLocalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupLocalToolStripMenuItem.Click
        Dim objCnn As New SqlClient.SqlConnection
        Dim objCom As New SqlClient.SqlCommand
        Dim path As String = "C:\Backup\" & "SGEventos" & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & ".bak"
        objCnn.ConnectionString = Login.wcxbanco.ToString
        Try
            objCnn.Open()
            objCom.Connection = objCnn
            Dim query As String = "BACKUP DATABASE [DB_Eventos] to disk = @path WITH INIT"
            objCom.CommandText = query
            objCom.Parameters.AddWithValue("@path", path)
            objCom.ExecuteNonQuery()
            objCnn.Close()
            MsgBox("BackUp realizado.")
        Catch ex As Exception
            MsgBox("Erro ao efetuar cópia de segurança" & vbCrLf & ex.Message)
        Finally
            objCnn.Close()
        End Try

    End Sub

    Private Sub PlSuporte_Click(sender As System.Object, e As System.EventArgs) Handles PlSuporte.Click
        Suporte.ShowDialog()
    End Sub

    Private Sub RegistroDoSistemaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RegistroDoSistemaToolStripMenuItem.Click
        Conf.ShowDialog()
    End Sub

    Private Sub PlEventos_Click(sender As System.Object, e As System.EventArgs) Handles PlEventos.Click
        ' Pedido is shown first and then activated, the reverse order of most handlers here.
        Pedido.Show()
        Pedido.Activate()
    End Sub

    Private Sub PlContasR_Click(sender As System.Object, e As System.EventArgs) Handles PlContasR.Click
        ContasR.Activate()
        ContasR.Show()
    End Sub

    Private Sub NovoEventoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NovoEventoToolStripMenuItem.Click
        Pedido.Show()
        Pedido.Activate()
    End Sub

    Private Sub ProgramaçãoDeEventosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProgramaçãoDeEventosToolStripMenuItem.Click
        ConsultaPed.Show()
        ConsultaPed.Activate()
    End Sub

    Private Sub ResetarSenhaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResetarSenhaToolStripMenuItem.Click
        Senha.ShowDialog()
    End Sub

    Private Sub FechamentoDeCaixaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FechamentoDeCaixaToolStripMenuItem.Click
        FecCaixa.Show()
        FecCaixa.Activate()
    End Sub

    Private Sub GruposDeProdutosServiçoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GruposDeProdutosServiçoToolStripMenuItem.Click
        Grupos.Activate()
        Grupos.Show()
    End Sub

    Private Sub ProdutosServiçosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProdutosServiçosToolStripMenuItem.Click
        Produto.Activate()
        Produto.Show()
    End Sub

    Private Sub PlanoDeContasToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles PlanoDeContasToolStripMenuItem1.Click
        PlanCta.ShowDialog()
    End Sub

    Private Sub AtualizaçãoDeEstoqueToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AtualizaçãoDeEstoqueToolStripMenuItem.Click
        Estoque.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sends the entered event number to ClnVendas.DesbloqueiaPed. Errors are swallowed without any
    ''' message, so a failed unlock looks the same as a successful one.
    ''' </summary>
    Private Sub DesbloquearEventoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DesbloquearEventoToolStripMenuItem.Click
        Dim ped, Msn As String
        Dim vlr As Object
        ' ped is a String, so the prompt's default text is "0".
        ped = 0
        Msn = "Informe o Numero do Evento: "
        vlr = InputBox(Msn, "Desbloqueio de Evento", ped, 200, 200)
        ' An empty reply, including Cancel, skips the call.
        If (vlr <> "") Then
            Try
                Dim objven As New ClnVendas
                With objven
                    .NumPedido = vlr
                End With

                objven.DesbloqueiaPed()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub PlNFe_Click(sender As System.Object, e As System.EventArgs) Handles PlNFe.Click
        Cupom.ShowDialog()
    End Sub

    Private Sub MunicipiosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MunicipiosToolStripMenuItem.Click
        Municipios.Show()
        Municipios.Activate()
    End Sub

    ''' <summary>
    ''' A new date changes the order window, so both grids reload; the deliveries then follow the
    ''' new current row.
    ''' </summary>
    Private Sub dtpData_ValueChanged(sender As System.Object, e As System.EventArgs) Handles dtpData.ValueChanged
        CarregaGrid()
        CarregaGrid2()
    End Sub

    Private Sub PEntrada_Click(sender As System.Object, e As System.EventArgs) Handles PEntrada.Click
        Compra.Show()
    End Sub

    Private Sub ConfirmacaoDePedidoDeCompraToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfirmacaoDePedidoDeCompraToolStripMenuItem.Click
        ConsPedCompra.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clicking the orders grid moves the current row, and only the deliveries grid needs
    ''' reloading.
    ''' </summary>
    Private Sub dgvPedidos_Click(sender As System.Object, e As System.EventArgs) Handles dgvPedidos.Click
        CarregaGrid2()
    End Sub

    ''' <summary>
    ''' Turns an order into a quote and then logs the change under the logged-in user name. If the
    ''' conversion fails, the handler shows the error and returns before logging. Logging errors are
    ''' ignored.
    ''' </summary>
    Private Sub TrocarPedidoPOrcamentoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrocarPedidoPOrcamentoToolStripMenuItem.Click
        Dim ped, Msn As String
        Dim vlr As Object
        ped = 0
        Msn = "Informe o Numero do Pedido "
        vlr = InputBox(Msn, "Transformar Pedido em Orçamento", ped, 200, 200)
        If (vlr <> "") Then
            Dim objven As New ClnVendas
            Try

                With objven
                    .NumPedido = vlr
                End With
                ' The empty string is the only argument ClnVendas.TrPedidoXOracamento receives
                ' here.
                objven.TrPedidoXOracamento("")
            Catch ex As Exception
                MsgBox("Erro ao transformar o Pedido em Orçamento" & vbCrLf & ex.Message)
                Exit Sub
            End Try
            Dim objLogin As New ClnLogin
            With objLogin
                .Usuario = Login.UsernameTextBox.Text
                ' Logged text includes the number exactly as typed.
                .Ocorrencia = "Pedido " & vlr & " foi transformado em Orçamento"
            End With
            Try
                objLogin.GravOcorrencia()
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub StatusDasNFeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusDasNFeToolStripMenuItem.Click
        NFCeStatus.ShowDialog()
    End Sub
End Class
