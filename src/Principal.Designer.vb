<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PEntrada = New System.Windows.Forms.Panel()
        Me.PlNFe = New System.Windows.Forms.Panel()
        Me.PlSuporte = New System.Windows.Forms.Panel()
        Me.PlEstatistica = New System.Windows.Forms.Panel()
        Me.PlDespesas = New System.Windows.Forms.Panel()
        Me.PlFornecedor = New System.Windows.Forms.Panel()
        Me.PlEventos = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PlContasR = New System.Windows.Forms.Panel()
        Me.PLCliente = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CadastrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuáriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FornecedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ValeTransporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FuncionariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MunicipiosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdutosEServiçosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GruposDeProdutosServiçoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdutosServiçosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AtualizaçãoDeEstoqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PedidoDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfirmacaoDePedidoDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinanceiroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstatisticasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContasAPagarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContasAReceberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FechamentoDeCaixaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolhaCaixaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LançamentoDePagamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormaDePagamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanoDeContasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NovoEventoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramaçãoDeEventosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilitariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupEmDispositivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AtivaçãoDoSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetarSenhaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrocaDeUsuárioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ComandosExternosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroDeOcorrenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroDoSistemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesbloquearEventoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrocarPedidoPOrcamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusDasNFeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvEntrega = New System.Windows.Forms.DataGridView()
        Me.dgvPedidos = New System.Windows.Forms.DataGridView()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.PEntrada)
        Me.Panel1.Controls.Add(Me.PlNFe)
        Me.Panel1.Controls.Add(Me.PlSuporte)
        Me.Panel1.Controls.Add(Me.PlEstatistica)
        Me.Panel1.Controls.Add(Me.PlDespesas)
        Me.Panel1.Controls.Add(Me.PlFornecedor)
        Me.Panel1.Controls.Add(Me.PlEventos)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.PLCliente)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(791, 76)
        Me.Panel1.TabIndex = 0
        '
        'PEntrada
        '
        Me.PEntrada.BackgroundImage = My.Resources.Resources.bar_code_icon
        Me.PEntrada.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PEntrada.Dock = System.Windows.Forms.DockStyle.Left
        Me.PEntrada.Location = New System.Drawing.Point(656, 0)
        Me.PEntrada.Name = "PEntrada"
        Me.PEntrada.Size = New System.Drawing.Size(82, 76)
        Me.PEntrada.TabIndex = 8
        '
        'PlNFe
        '
        Me.PlNFe.BackgroundImage = My.Resources.Resources.nfe
        Me.PlNFe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlNFe.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlNFe.Location = New System.Drawing.Point(574, 0)
        Me.PlNFe.Name = "PlNFe"
        Me.PlNFe.Size = New System.Drawing.Size(82, 76)
        Me.PlNFe.TabIndex = 7
        '
        'PlSuporte
        '
        Me.PlSuporte.BackgroundImage = My.Resources.Resources.Network_2_icon
        Me.PlSuporte.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlSuporte.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlSuporte.Location = New System.Drawing.Point(492, 0)
        Me.PlSuporte.Name = "PlSuporte"
        Me.PlSuporte.Size = New System.Drawing.Size(82, 76)
        Me.PlSuporte.TabIndex = 6
        '
        'PlEstatistica
        '
        Me.PlEstatistica.BackgroundImage = My.Resources.Resources.pie_chart_icon
        Me.PlEstatistica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlEstatistica.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlEstatistica.Location = New System.Drawing.Point(410, 0)
        Me.PlEstatistica.Name = "PlEstatistica"
        Me.PlEstatistica.Size = New System.Drawing.Size(82, 76)
        Me.PlEstatistica.TabIndex = 5
        '
        'PlDespesas
        '
        Me.PlDespesas.BackgroundImage = My.Resources.Resources.calculator_icon
        Me.PlDespesas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlDespesas.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlDespesas.Location = New System.Drawing.Point(328, 0)
        Me.PlDespesas.Name = "PlDespesas"
        Me.PlDespesas.Size = New System.Drawing.Size(82, 76)
        Me.PlDespesas.TabIndex = 4
        '
        'PlFornecedor
        '
        Me.PlFornecedor.BackgroundImage = My.Resources.Resources.peter_icon
        Me.PlFornecedor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlFornecedor.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlFornecedor.Location = New System.Drawing.Point(246, 0)
        Me.PlFornecedor.Name = "PlFornecedor"
        Me.PlFornecedor.Size = New System.Drawing.Size(82, 76)
        Me.PlFornecedor.TabIndex = 3
        '
        'PlEventos
        '
        Me.PlEventos.BackgroundImage = My.Resources.Resources.Text_editor_icon
        Me.PlEventos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlEventos.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlEventos.Location = New System.Drawing.Point(164, 0)
        Me.PlEventos.Name = "PlEventos"
        Me.PlEventos.Size = New System.Drawing.Size(82, 76)
        Me.PlEventos.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PlContasR)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(82, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(82, 76)
        Me.Panel3.TabIndex = 1
        '
        'PlContasR
        '
        Me.PlContasR.BackgroundImage = My.Resources.Resources.k3494797
        Me.PlContasR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PlContasR.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlContasR.Location = New System.Drawing.Point(0, 0)
        Me.PlContasR.Name = "PlContasR"
        Me.PlContasR.Size = New System.Drawing.Size(82, 76)
        Me.PlContasR.TabIndex = 1
        '
        'PLCliente
        '
        Me.PLCliente.BackgroundImage = My.Resources.Resources.Uptight_icon
        Me.PLCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PLCliente.Dock = System.Windows.Forms.DockStyle.Left
        Me.PLCliente.Location = New System.Drawing.Point(0, 0)
        Me.PLCliente.Name = "PLCliente"
        Me.PLCliente.Size = New System.Drawing.Size(82, 76)
        Me.PLCliente.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastrosToolStripMenuItem, Me.ProdutosEServiçosToolStripMenuItem, Me.FinanceiroToolStripMenuItem, Me.EventosToolStripMenuItem, Me.UtilitariosToolStripMenuItem, Me.SairToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(791, 28)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CadastrosToolStripMenuItem
        '
        Me.CadastrosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UsuáriosToolStripMenuItem, Me.ClientesToolStripMenuItem, Me.FornecedoresToolStripMenuItem, Me.ToolStripSeparator2, Me.ValeTransporteToolStripMenuItem, Me.FuncionariosToolStripMenuItem, Me.MunicipiosToolStripMenuItem})
        Me.CadastrosToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CadastrosToolStripMenuItem.Image = My.Resources.Resources.application_form
        Me.CadastrosToolStripMenuItem.Name = "CadastrosToolStripMenuItem"
        Me.CadastrosToolStripMenuItem.Size = New System.Drawing.Size(115, 24)
        Me.CadastrosToolStripMenuItem.Text = "&Cadastros"
        '
        'UsuáriosToolStripMenuItem
        '
        Me.UsuáriosToolStripMenuItem.Image = My.Resources.Resources.user
        Me.UsuáriosToolStripMenuItem.Name = "UsuáriosToolStripMenuItem"
        Me.UsuáriosToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.UsuáriosToolStripMenuItem.Text = "&Usuários"
        '
        'ClientesToolStripMenuItem
        '
        Me.ClientesToolStripMenuItem.Image = My.Resources.Resources.group
        Me.ClientesToolStripMenuItem.Name = "ClientesToolStripMenuItem"
        Me.ClientesToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ClientesToolStripMenuItem.Text = "&Clientes"
        '
        'FornecedoresToolStripMenuItem
        '
        Me.FornecedoresToolStripMenuItem.Image = My.Resources.Resources.user_gray
        Me.FornecedoresToolStripMenuItem.Name = "FornecedoresToolStripMenuItem"
        Me.FornecedoresToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.FornecedoresToolStripMenuItem.Text = "&Fornecedores"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(205, 6)
        '
        'ValeTransporteToolStripMenuItem
        '
        Me.ValeTransporteToolStripMenuItem.Name = "ValeTransporteToolStripMenuItem"
        Me.ValeTransporteToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ValeTransporteToolStripMenuItem.Text = "Vale &Transporte"
        '
        'FuncionariosToolStripMenuItem
        '
        Me.FuncionariosToolStripMenuItem.Name = "FuncionariosToolStripMenuItem"
        Me.FuncionariosToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.FuncionariosToolStripMenuItem.Text = "F&uncionarios"
        '
        'MunicipiosToolStripMenuItem
        '
        Me.MunicipiosToolStripMenuItem.Name = "MunicipiosToolStripMenuItem"
        Me.MunicipiosToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.MunicipiosToolStripMenuItem.Text = "&Municipios"
        '
        'ProdutosEServiçosToolStripMenuItem
        '
        Me.ProdutosEServiçosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GruposDeProdutosServiçoToolStripMenuItem, Me.ProdutosServiçosToolStripMenuItem, Me.AtualizaçãoDeEstoqueToolStripMenuItem, Me.PedidoDeCompraToolStripMenuItem, Me.ConfirmacaoDePedidoDeCompraToolStripMenuItem})
        Me.ProdutosEServiçosToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdutosEServiçosToolStripMenuItem.Image = My.Resources.Resources.award_star_bronze_1
        Me.ProdutosEServiçosToolStripMenuItem.Name = "ProdutosEServiçosToolStripMenuItem"
        Me.ProdutosEServiçosToolStripMenuItem.Size = New System.Drawing.Size(192, 24)
        Me.ProdutosEServiçosToolStripMenuItem.Text = "&Produtos e Serviços"
        '
        'GruposDeProdutosServiçoToolStripMenuItem
        '
        Me.GruposDeProdutosServiçoToolStripMenuItem.Image = My.Resources.Resources.table_lightning
        Me.GruposDeProdutosServiçoToolStripMenuItem.Name = "GruposDeProdutosServiçoToolStripMenuItem"
        Me.GruposDeProdutosServiçoToolStripMenuItem.Size = New System.Drawing.Size(352, 24)
        Me.GruposDeProdutosServiçoToolStripMenuItem.Text = "&Grupos de Produtos/Serviço"
        '
        'ProdutosServiçosToolStripMenuItem
        '
        Me.ProdutosServiçosToolStripMenuItem.Image = My.Resources.Resources.wand
        Me.ProdutosServiçosToolStripMenuItem.Name = "ProdutosServiçosToolStripMenuItem"
        Me.ProdutosServiçosToolStripMenuItem.Size = New System.Drawing.Size(352, 24)
        Me.ProdutosServiçosToolStripMenuItem.Text = "&Produtos/Serviços"
        '
        'AtualizaçãoDeEstoqueToolStripMenuItem
        '
        Me.AtualizaçãoDeEstoqueToolStripMenuItem.Name = "AtualizaçãoDeEstoqueToolStripMenuItem"
        Me.AtualizaçãoDeEstoqueToolStripMenuItem.Size = New System.Drawing.Size(352, 24)
        Me.AtualizaçãoDeEstoqueToolStripMenuItem.Text = "&Atualização de Estoque"
        '
        'PedidoDeCompraToolStripMenuItem
        '
        Me.PedidoDeCompraToolStripMenuItem.Name = "PedidoDeCompraToolStripMenuItem"
        Me.PedidoDeCompraToolStripMenuItem.Size = New System.Drawing.Size(352, 24)
        Me.PedidoDeCompraToolStripMenuItem.Text = "Pedido de Compra"
        '
        'ConfirmacaoDePedidoDeCompraToolStripMenuItem
        '
        Me.ConfirmacaoDePedidoDeCompraToolStripMenuItem.Name = "ConfirmacaoDePedidoDeCompraToolStripMenuItem"
        Me.ConfirmacaoDePedidoDeCompraToolStripMenuItem.Size = New System.Drawing.Size(352, 24)
        Me.ConfirmacaoDePedidoDeCompraToolStripMenuItem.Text = "Confirmacao de Pedido de Compra"
        '
        'FinanceiroToolStripMenuItem
        '
        Me.FinanceiroToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EstatisticasToolStripMenuItem, Me.ToolStripSeparator3, Me.ContasAPagarToolStripMenuItem, Me.ContasAReceberToolStripMenuItem, Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem, Me.ToolStripSeparator4, Me.FechamentoDeCaixaToolStripMenuItem, Me.FolhaCaixaToolStripMenuItem, Me.ToolStripSeparator5, Me.LançamentoDePagamentosToolStripMenuItem, Me.ToolStripSeparator6, Me.ToolStripMenuItem1, Me.FormaDePagamentosToolStripMenuItem, Me.PlanoDeContasToolStripMenuItem1})
        Me.FinanceiroToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinanceiroToolStripMenuItem.Image = My.Resources.Resources.calculator_edit
        Me.FinanceiroToolStripMenuItem.Name = "FinanceiroToolStripMenuItem"
        Me.FinanceiroToolStripMenuItem.Size = New System.Drawing.Size(125, 24)
        Me.FinanceiroToolStripMenuItem.Text = "&Financeiro"
        '
        'EstatisticasToolStripMenuItem
        '
        Me.EstatisticasToolStripMenuItem.Image = My.Resources.Resources.chart_bar
        Me.EstatisticasToolStripMenuItem.Name = "EstatisticasToolStripMenuItem"
        Me.EstatisticasToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.EstatisticasToolStripMenuItem.Text = "&Estatisticas"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(398, 6)
        '
        'ContasAPagarToolStripMenuItem
        '
        Me.ContasAPagarToolStripMenuItem.Image = My.Resources.Resources.money_delete
        Me.ContasAPagarToolStripMenuItem.Name = "ContasAPagarToolStripMenuItem"
        Me.ContasAPagarToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.ContasAPagarToolStripMenuItem.Text = "Contas a &Pagar"
        '
        'ContasAReceberToolStripMenuItem
        '
        Me.ContasAReceberToolStripMenuItem.Image = My.Resources.Resources.money_add
        Me.ContasAReceberToolStripMenuItem.Name = "ContasAReceberToolStripMenuItem"
        Me.ContasAReceberToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.ContasAReceberToolStripMenuItem.Text = "Contas a &Receber"
        '
        'CorreçãoDeValoresDoContasAReceberToolStripMenuItem
        '
        Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem.Image = My.Resources.Resources.calculator_edit
        Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem.Name = "CorreçãoDeValoresDoContasAReceberToolStripMenuItem"
        Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.CorreçãoDeValoresDoContasAReceberToolStripMenuItem.Text = "&Correção de Valores do Contas a Receber"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(398, 6)
        '
        'FechamentoDeCaixaToolStripMenuItem
        '
        Me.FechamentoDeCaixaToolStripMenuItem.Image = My.Resources.Resources.calculator_icon
        Me.FechamentoDeCaixaToolStripMenuItem.Name = "FechamentoDeCaixaToolStripMenuItem"
        Me.FechamentoDeCaixaToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.FechamentoDeCaixaToolStripMenuItem.Text = "Fechamento de &Caixa"
        '
        'FolhaCaixaToolStripMenuItem
        '
        Me.FolhaCaixaToolStripMenuItem.Image = My.Resources.Resources.report_edit
        Me.FolhaCaixaToolStripMenuItem.Name = "FolhaCaixaToolStripMenuItem"
        Me.FolhaCaixaToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.FolhaCaixaToolStripMenuItem.Text = "&Folha Caixa"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(398, 6)
        '
        'LançamentoDePagamentosToolStripMenuItem
        '
        Me.LançamentoDePagamentosToolStripMenuItem.Image = My.Resources.Resources.calculator_edit
        Me.LançamentoDePagamentosToolStripMenuItem.Name = "LançamentoDePagamentosToolStripMenuItem"
        Me.LançamentoDePagamentosToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.LançamentoDePagamentosToolStripMenuItem.Text = "&Lançamento de Pagamentos"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(398, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(401, 24)
        Me.ToolStripMenuItem1.Text = "&Bancos"
        Me.ToolStripMenuItem1.Visible = False
        '
        'FormaDePagamentosToolStripMenuItem
        '
        Me.FormaDePagamentosToolStripMenuItem.Name = "FormaDePagamentosToolStripMenuItem"
        Me.FormaDePagamentosToolStripMenuItem.Size = New System.Drawing.Size(401, 24)
        Me.FormaDePagamentosToolStripMenuItem.Text = "Forma de Pa&gamentos"
        '
        'PlanoDeContasToolStripMenuItem1
        '
        Me.PlanoDeContasToolStripMenuItem1.Name = "PlanoDeContasToolStripMenuItem1"
        Me.PlanoDeContasToolStripMenuItem1.Size = New System.Drawing.Size(401, 24)
        Me.PlanoDeContasToolStripMenuItem1.Text = "&Plano de Contas"
        '
        'EventosToolStripMenuItem
        '
        Me.EventosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NovoEventoToolStripMenuItem, Me.ProgramaçãoDeEventosToolStripMenuItem})
        Me.EventosToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EventosToolStripMenuItem.Image = My.Resources.Resources.wand
        Me.EventosToolStripMenuItem.Name = "EventosToolStripMenuItem"
        Me.EventosToolStripMenuItem.Size = New System.Drawing.Size(101, 24)
        Me.EventosToolStripMenuItem.Text = "&Eventos"
        '
        'NovoEventoToolStripMenuItem
        '
        Me.NovoEventoToolStripMenuItem.Image = My.Resources.Resources.award_star_bronze_1
        Me.NovoEventoToolStripMenuItem.Name = "NovoEventoToolStripMenuItem"
        Me.NovoEventoToolStripMenuItem.Size = New System.Drawing.Size(277, 24)
        Me.NovoEventoToolStripMenuItem.Text = "&Novo Evento"
        '
        'ProgramaçãoDeEventosToolStripMenuItem
        '
        Me.ProgramaçãoDeEventosToolStripMenuItem.Image = My.Resources.Resources.book_open
        Me.ProgramaçãoDeEventosToolStripMenuItem.Name = "ProgramaçãoDeEventosToolStripMenuItem"
        Me.ProgramaçãoDeEventosToolStripMenuItem.Size = New System.Drawing.Size(277, 24)
        Me.ProgramaçãoDeEventosToolStripMenuItem.Text = "&Programação de Eventos"
        '
        'UtilitariosToolStripMenuItem
        '
        Me.UtilitariosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupLocalToolStripMenuItem, Me.BackupEmDispositivoToolStripMenuItem, Me.ToolStripSeparator7, Me.AtivaçãoDoSistemaToolStripMenuItem, Me.ToolStripSeparator8, Me.ResetarSenhaToolStripMenuItem, Me.TrocaDeUsuárioToolStripMenuItem, Me.ToolStripSeparator9, Me.ComandosExternosToolStripMenuItem, Me.RegistroDeOcorrenciasToolStripMenuItem, Me.RegistroDoSistemaToolStripMenuItem, Me.DesbloquearEventoToolStripMenuItem, Me.TrocarPedidoPOrcamentoToolStripMenuItem, Me.ToolStripSeparator1, Me.StatusDasNFeToolStripMenuItem})
        Me.UtilitariosToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UtilitariosToolStripMenuItem.Image = My.Resources.Resources.monitor_lightning1
        Me.UtilitariosToolStripMenuItem.Name = "UtilitariosToolStripMenuItem"
        Me.UtilitariosToolStripMenuItem.Size = New System.Drawing.Size(123, 24)
        Me.UtilitariosToolStripMenuItem.Text = "&Utilitarios"
        '
        'BackupLocalToolStripMenuItem
        '
        Me.BackupLocalToolStripMenuItem.Image = My.Resources.Resources.compress
        Me.BackupLocalToolStripMenuItem.Name = "BackupLocalToolStripMenuItem"
        Me.BackupLocalToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.BackupLocalToolStripMenuItem.Text = "&Backup Local"
        '
        'BackupEmDispositivoToolStripMenuItem
        '
        Me.BackupEmDispositivoToolStripMenuItem.Image = My.Resources.Resources.connect
        Me.BackupEmDispositivoToolStripMenuItem.Name = "BackupEmDispositivoToolStripMenuItem"
        Me.BackupEmDispositivoToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.BackupEmDispositivoToolStripMenuItem.Text = "Backup em &Dispositivo"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(299, 6)
        '
        'AtivaçãoDoSistemaToolStripMenuItem
        '
        Me.AtivaçãoDoSistemaToolStripMenuItem.Image = My.Resources.Resources.tick
        Me.AtivaçãoDoSistemaToolStripMenuItem.Name = "AtivaçãoDoSistemaToolStripMenuItem"
        Me.AtivaçãoDoSistemaToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.AtivaçãoDoSistemaToolStripMenuItem.Text = "&Ativação do Sistema"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(299, 6)
        '
        'ResetarSenhaToolStripMenuItem
        '
        Me.ResetarSenhaToolStripMenuItem.Image = My.Resources.Resources.group_key
        Me.ResetarSenhaToolStripMenuItem.Name = "ResetarSenhaToolStripMenuItem"
        Me.ResetarSenhaToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ResetarSenhaToolStripMenuItem.Text = "&Resetar Senha"
        '
        'TrocaDeUsuárioToolStripMenuItem
        '
        Me.TrocaDeUsuárioToolStripMenuItem.Image = My.Resources.Resources.group
        Me.TrocaDeUsuárioToolStripMenuItem.Name = "TrocaDeUsuárioToolStripMenuItem"
        Me.TrocaDeUsuárioToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.TrocaDeUsuárioToolStripMenuItem.Text = "&Troca de Usuário"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(299, 6)
        '
        'ComandosExternosToolStripMenuItem
        '
        Me.ComandosExternosToolStripMenuItem.Name = "ComandosExternosToolStripMenuItem"
        Me.ComandosExternosToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ComandosExternosToolStripMenuItem.Text = "&Comandos Externos"
        '
        'RegistroDeOcorrenciasToolStripMenuItem
        '
        Me.RegistroDeOcorrenciasToolStripMenuItem.Name = "RegistroDeOcorrenciasToolStripMenuItem"
        Me.RegistroDeOcorrenciasToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.RegistroDeOcorrenciasToolStripMenuItem.Text = "&Registro de Ocorrencias"
        '
        'RegistroDoSistemaToolStripMenuItem
        '
        Me.RegistroDoSistemaToolStripMenuItem.Name = "RegistroDoSistemaToolStripMenuItem"
        Me.RegistroDoSistemaToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.RegistroDoSistemaToolStripMenuItem.Text = "Registro do &Sistema"
        '
        'DesbloquearEventoToolStripMenuItem
        '
        Me.DesbloquearEventoToolStripMenuItem.Name = "DesbloquearEventoToolStripMenuItem"
        Me.DesbloquearEventoToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.DesbloquearEventoToolStripMenuItem.Text = "&Desbloquear Evento"
        '
        'TrocarPedidoPOrcamentoToolStripMenuItem
        '
        Me.TrocarPedidoPOrcamentoToolStripMenuItem.Name = "TrocarPedidoPOrcamentoToolStripMenuItem"
        Me.TrocarPedidoPOrcamentoToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.TrocarPedidoPOrcamentoToolStripMenuItem.Text = "Trocar Pedido p/Orcamento"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(299, 6)
        '
        'StatusDasNFeToolStripMenuItem
        '
        Me.StatusDasNFeToolStripMenuItem.ForeColor = System.Drawing.Color.DarkGreen
        Me.StatusDasNFeToolStripMenuItem.Name = "StatusDasNFeToolStripMenuItem"
        Me.StatusDasNFeToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.StatusDasNFeToolStripMenuItem.Text = "Status das NF-e"
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Font = New System.Drawing.Font("Lucida Calligraphy", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SairToolStripMenuItem.Image = My.Resources.Resources.door_out
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.SairToolStripMenuItem.Text = "&Sair"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 503)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(791, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Image = My.Resources.Resources.clock
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(61, 17)
        Me.ToolStripStatusLabel1.Text = "Horário"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Image = My.Resources.Resources.computer
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(34, 17)
        Me.ToolStripStatusLabel2.Text = "IP"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Green
        Me.ToolStripStatusLabel3.Image = My.Resources.Resources.user
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(62, 17)
        Me.ToolStripStatusLabel3.Text = "Usuario"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.OrangeRed
        Me.ToolStripStatusLabel4.Image = My.Resources.Resources.key
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(56, 17)
        Me.ToolStripStatusLabel4.Text = "Chave"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel5.Image = My.Resources.Resources.tick
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(74, 17)
        Me.ToolStripStatusLabel5.Text = "Empresa"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Image = My.Resources.Resources.database_gear
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel6.Text = "...."
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.ForeColor = System.Drawing.Color.BlueViolet
        Me.ToolStripStatusLabel7.Image = My.Resources.Resources.monitor_lightning1
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(43, 17)
        Me.ToolStripStatusLabel7.Text = "....."
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dgvEntrega)
        Me.GroupBox1.Controls.Add(Me.dgvPedidos)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 341)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(791, 162)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Serviços"
        '
        'dgvEntrega
        '
        Me.dgvEntrega.AllowUserToAddRows = False
        Me.dgvEntrega.AllowUserToDeleteRows = False
        Me.dgvEntrega.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvEntrega.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvEntrega.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEntrega.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvEntrega.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEntrega.Location = New System.Drawing.Point(677, 19)
        Me.dgvEntrega.Name = "dgvEntrega"
        Me.dgvEntrega.ReadOnly = True
        Me.dgvEntrega.RowHeadersVisible = False
        Me.dgvEntrega.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEntrega.Size = New System.Drawing.Size(111, 140)
        Me.dgvEntrega.TabIndex = 4
        '
        'dgvPedidos
        '
        Me.dgvPedidos.AllowUserToAddRows = False
        Me.dgvPedidos.AllowUserToDeleteRows = False
        Me.dgvPedidos.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvPedidos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvPedidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPedidos.ColumnHeadersVisible = False
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPedidos.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvPedidos.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvPedidos.Location = New System.Drawing.Point(3, 19)
        Me.dgvPedidos.Name = "dgvPedidos"
        Me.dgvPedidos.ReadOnly = True
        Me.dgvPedidos.RowHeadersVisible = False
        Me.dgvPedidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPedidos.Size = New System.Drawing.Size(674, 140)
        Me.dgvPedidos.TabIndex = 3
        '
        'dtpData
        '
        Me.dtpData.Dock = System.Windows.Forms.DockStyle.Right
        Me.dtpData.Font = New System.Drawing.Font("Segoe Print", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpData.Location = New System.Drawing.Point(479, 104)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(312, 30)
        Me.dtpData.TabIndex = 4
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.logo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(791, 525)
        Me.Controls.Add(Me.dtpData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Gerenciamento de Clientes V 2.0 - Pedra Azul Tecnologia S/A"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PLCliente As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents PlSuporte As System.Windows.Forms.Panel
    Friend WithEvents PlEstatistica As System.Windows.Forms.Panel
    Friend WithEvents PlDespesas As System.Windows.Forms.Panel
    Friend WithEvents PlFornecedor As System.Windows.Forms.Panel
    Friend WithEvents PlEventos As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PlContasR As System.Windows.Forms.Panel
    Friend WithEvents CadastrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinanceiroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtilitariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents UsuáriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FornecedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FuncionariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstatisticasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContasAPagarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContasAReceberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolhaCaixaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LançamentoDePagamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormaDePagamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupEmDispositivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtivaçãoDoSistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetarSenhaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrocaDeUsuárioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComandosExternosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistroDeOcorrenciasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValeTransporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RegistroDoSistemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NovoEventoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramaçãoDeEventosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FechamentoDeCaixaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesbloquearEventoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CorreçãoDeValoresDoContasAReceberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProdutosEServiçosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GruposDeProdutosServiçoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProdutosServiçosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AtualizaçãoDeEstoqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanoDeContasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlNFe As System.Windows.Forms.Panel
    Friend WithEvents MunicipiosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPedidos As System.Windows.Forms.DataGridView
    Friend WithEvents dtpData As System.Windows.Forms.DateTimePicker
    Friend WithEvents PEntrada As System.Windows.Forms.Panel
    Friend WithEvents PedidoDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfirmacaoDePedidoDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvEntrega As System.Windows.Forms.DataGridView
    Friend WithEvents TrocarPedidoPOrcamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusDasNFeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel

End Class
