Partial Class Cupom
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PicImp = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCarCor = New System.Windows.Forms.Button()
        Me.btnVerNFe = New System.Windows.Forms.Button()
        Me.btnRecXML = New System.Windows.Forms.Button()
        Me.btnEnvXML = New System.Windows.Forms.Button()
        Me.txtDescPed = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtChavNFe = New System.Windows.Forms.TextBox()
        Me.cmbCPF_CNPJ = New System.Windows.Forms.ComboBox()
        Me.btnTCup = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgvItens = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblImpresso = New System.Windows.Forms.Label()
        Me.btnLPedido = New System.Windows.Forms.Button()
        Me.txtTroco = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.mskCPF = New System.Windows.Forms.MaskedTextBox()
        Me.txtDesconto = New System.Windows.Forms.TextBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me.txtPedido = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvPgto = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvPedidos = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnImpSat = New System.Windows.Forms.Button()
        Me.dtpDataImpI = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataImpF = New System.Windows.Forms.DateTimePicker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbTipCont = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cmbIndPag = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbFrete = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCondNFe = New System.Windows.Forms.Label()
        Me.cmbIndPres = New System.Windows.Forms.ComboBox()
        Me.cmbNatOper = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtEmailCli = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNFeUF = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.btnMunicipio = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtNFeIM = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNFeTel = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNFeIE = New System.Windows.Forms.TextBox()
        Me.txtNFeEnd = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNFeCEP = New System.Windows.Forms.TextBox()
        Me.txtNFeMun = New System.Windows.Forms.TextBox()
        Me.txtNFeCMu = New System.Windows.Forms.TextBox()
        Me.txtNFeBai = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtNFRef2 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtNFRef1 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtComplemento = New System.Windows.Forms.TextBox()
        Me.btnValidar = New System.Windows.Forms.Button()
        Me.lblNFe = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtNFeObs = New System.Windows.Forms.TextBox()
        Me.btnGerNFe = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNumNota = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnCancNFe = New System.Windows.Forms.Button()
        Me.txtMotCancelamento = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtProtAutorizacao = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtNumNfe = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.txtRetornoNFe = New System.Windows.Forms.TextBox()
        Me.dgvRetorno = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        CType(Me.PicImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvPgto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.dgvRetorno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label12.Location = New System.Drawing.Point(15, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(327, 25)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "TaldaNo v1.1 - Frente de Caixa"
        '
        'PicImp
        '
        Me.PicImp.Image = My.Resources.Resources.SU_Logo
        Me.PicImp.Location = New System.Drawing.Point(397, 4)
        Me.PicImp.Name = "PicImp"
        Me.PicImp.Size = New System.Drawing.Size(149, 36)
        Me.PicImp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicImp.TabIndex = 19
        Me.PicImp.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Honeydew
        Me.Panel1.Controls.Add(Me.btnCarCor)
        Me.Panel1.Controls.Add(Me.btnVerNFe)
        Me.Panel1.Controls.Add(Me.btnRecXML)
        Me.Panel1.Controls.Add(Me.btnEnvXML)
        Me.Panel1.Controls.Add(Me.txtDescPed)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.txtChavNFe)
        Me.Panel1.Controls.Add(Me.cmbCPF_CNPJ)
        Me.Panel1.Controls.Add(Me.btnTCup)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.lblImpresso)
        Me.Panel1.Controls.Add(Me.btnLPedido)
        Me.Panel1.Controls.Add(Me.txtTroco)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtNome)
        Me.Panel1.Controls.Add(Me.mskCPF)
        Me.Panel1.Controls.Add(Me.txtDesconto)
        Me.Panel1.Controls.Add(Me.txtTotal)
        Me.Panel1.Controls.Add(Me.dtpData)
        Me.Panel1.Controls.Add(Me.txtPedido)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(634, 710)
        Me.Panel1.TabIndex = 0
        '
        'btnCarCor
        '
        Me.btnCarCor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnCarCor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCarCor.ForeColor = System.Drawing.Color.Black
        Me.btnCarCor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCarCor.Location = New System.Drawing.Point(356, 563)
        Me.btnCarCor.Name = "btnCarCor"
        Me.btnCarCor.Size = New System.Drawing.Size(133, 45)
        Me.btnCarCor.TabIndex = 39
        Me.btnCarCor.Text = "&Carta de Correção"
        Me.btnCarCor.UseVisualStyleBackColor = True
        '
        'btnVerNFe
        '
        Me.btnVerNFe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnVerNFe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerNFe.ForeColor = System.Drawing.Color.Black
        Me.btnVerNFe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVerNFe.Location = New System.Drawing.Point(358, 51)
        Me.btnVerNFe.Name = "btnVerNFe"
        Me.btnVerNFe.Size = New System.Drawing.Size(85, 30)
        Me.btnVerNFe.TabIndex = 38
        Me.btnVerNFe.Text = "Revalidar XML"
        Me.btnVerNFe.UseVisualStyleBackColor = True
        '
        'btnRecXML
        '
        Me.btnRecXML.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRecXML.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecXML.ForeColor = System.Drawing.Color.Maroon
        Me.btnRecXML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRecXML.Location = New System.Drawing.Point(540, 51)
        Me.btnRecXML.Name = "btnRecXML"
        Me.btnRecXML.Size = New System.Drawing.Size(85, 30)
        Me.btnRecXML.TabIndex = 37
        Me.btnRecXML.Text = "Receber XML"
        Me.btnRecXML.UseVisualStyleBackColor = True
        '
        'btnEnvXML
        '
        Me.btnEnvXML.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEnvXML.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvXML.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnEnvXML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnvXML.Location = New System.Drawing.Point(449, 51)
        Me.btnEnvXML.Name = "btnEnvXML"
        Me.btnEnvXML.Size = New System.Drawing.Size(85, 30)
        Me.btnEnvXML.TabIndex = 36
        Me.btnEnvXML.Text = "Enviar  XML"
        Me.btnEnvXML.UseVisualStyleBackColor = True
        '
        'txtDescPed
        '
        Me.txtDescPed.Enabled = False
        Me.txtDescPed.Location = New System.Drawing.Point(524, 134)
        Me.txtDescPed.MaxLength = 10
        Me.txtDescPed.Name = "txtDescPed"
        Me.txtDescPed.Size = New System.Drawing.Size(69, 21)
        Me.txtDescPed.TabIndex = 35
        Me.txtDescPed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(471, 137)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(47, 13)
        Me.Label39.TabIndex = 34
        Me.Label39.Text = "% Ped:"
        '
        'txtChavNFe
        '
        Me.txtChavNFe.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChavNFe.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtChavNFe.Enabled = False
        Me.txtChavNFe.Location = New System.Drawing.Point(17, 57)
        Me.txtChavNFe.MaxLength = 40
        Me.txtChavNFe.Name = "txtChavNFe"
        Me.txtChavNFe.Size = New System.Drawing.Size(335, 21)
        Me.txtChavNFe.TabIndex = 33
        '
        'cmbCPF_CNPJ
        '
        Me.cmbCPF_CNPJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCPF_CNPJ.Enabled = False
        Me.cmbCPF_CNPJ.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCPF_CNPJ.FormattingEnabled = True
        Me.cmbCPF_CNPJ.Items.AddRange(New Object() {"CPF", "CNPJ"})
        Me.cmbCPF_CNPJ.Location = New System.Drawing.Point(17, 95)
        Me.cmbCPF_CNPJ.Name = "cmbCPF_CNPJ"
        Me.cmbCPF_CNPJ.Size = New System.Drawing.Size(53, 22)
        Me.cmbCPF_CNPJ.TabIndex = 32
        '
        'btnTCup
        '
        Me.btnTCup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnTCup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTCup.ForeColor = System.Drawing.Color.Maroon
        Me.btnTCup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTCup.Location = New System.Drawing.Point(495, 563)
        Me.btnTCup.Name = "btnTCup"
        Me.btnTCup.Size = New System.Drawing.Size(133, 45)
        Me.btnTCup.TabIndex = 31
        Me.btnTCup.Text = "&Envio de Cópias de NF-e"
        Me.btnTCup.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.dgvItens)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 177)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(617, 365)
        Me.GroupBox4.TabIndex = 24
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Itens do Pedido"
        '
        'dgvItens
        '
        Me.dgvItens.AllowUserToAddRows = False
        Me.dgvItens.AllowUserToDeleteRows = False
        Me.dgvItens.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvItens.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItens.Location = New System.Drawing.Point(3, 17)
        Me.dgvItens.Name = "dgvItens"
        Me.dgvItens.ReadOnly = True
        Me.dgvItens.RowHeadersVisible = False
        Me.dgvItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItens.Size = New System.Drawing.Size(611, 345)
        Me.dgvItens.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = My.Resources.Resources.door_out
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(495, 647)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 45)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "&Sair"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblImpresso
        '
        Me.lblImpresso.AutoSize = True
        Me.lblImpresso.BackColor = System.Drawing.Color.Transparent
        Me.lblImpresso.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpresso.ForeColor = System.Drawing.Color.Blue
        Me.lblImpresso.Location = New System.Drawing.Point(459, 25)
        Me.lblImpresso.Name = "lblImpresso"
        Me.lblImpresso.Size = New System.Drawing.Size(51, 14)
        Me.lblImpresso.TabIndex = 13
        Me.lblImpresso.Text = "-----------"
        '
        'btnLPedido
        '
        Me.btnLPedido.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLPedido.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnLPedido.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLPedido.Location = New System.Drawing.Point(216, 16)
        Me.btnLPedido.Name = "btnLPedido"
        Me.btnLPedido.Size = New System.Drawing.Size(93, 32)
        Me.btnLPedido.TabIndex = 11
        Me.btnLPedido.Text = "&Carregar"
        Me.btnLPedido.UseVisualStyleBackColor = True
        '
        'txtTroco
        '
        Me.txtTroco.Enabled = False
        Me.txtTroco.Location = New System.Drawing.Point(366, 134)
        Me.txtTroco.MaxLength = 10
        Me.txtTroco.Name = "txtTroco"
        Me.txtTroco.Size = New System.Drawing.Size(87, 21)
        Me.txtTroco.TabIndex = 10
        Me.txtTroco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(318, 137)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Troco:"
        '
        'txtNome
        '
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Enabled = False
        Me.txtNome.Location = New System.Drawing.Point(249, 96)
        Me.txtNome.MaxLength = 40
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(379, 21)
        Me.txtNome.TabIndex = 5
        '
        'mskCPF
        '
        Me.mskCPF.Enabled = False
        Me.mskCPF.Location = New System.Drawing.Point(76, 96)
        Me.mskCPF.Name = "mskCPF"
        Me.mskCPF.Size = New System.Drawing.Size(112, 21)
        Me.mskCPF.TabIndex = 4
        '
        'txtDesconto
        '
        Me.txtDesconto.BackColor = System.Drawing.Color.Khaki
        Me.txtDesconto.Enabled = False
        Me.txtDesconto.Location = New System.Drawing.Point(225, 134)
        Me.txtDesconto.MaxLength = 10
        Me.txtDesconto.Name = "txtDesconto"
        Me.txtDesconto.Size = New System.Drawing.Size(87, 21)
        Me.txtDesconto.TabIndex = 3
        Me.txtDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.Enabled = False
        Me.txtTotal.Location = New System.Drawing.Point(63, 134)
        Me.txtTotal.MaxLength = 10
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(87, 21)
        Me.txtTotal.TabIndex = 2
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpData
        '
        Me.dtpData.Enabled = False
        Me.dtpData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData.Location = New System.Drawing.Point(361, 22)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(92, 21)
        Me.dtpData.TabIndex = 1
        '
        'txtPedido
        '
        Me.txtPedido.Enabled = False
        Me.txtPedido.Location = New System.Drawing.Point(116, 23)
        Me.txtPedido.MaxLength = 10
        Me.txtPedido.Name = "txtPedido"
        Me.txtPedido.Size = New System.Drawing.Size(87, 21)
        Me.txtPedido.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dgvPgto)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 563)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 132)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Forma de Pgto:"
        '
        'dgvPgto
        '
        Me.dgvPgto.AllowUserToAddRows = False
        Me.dgvPgto.AllowUserToDeleteRows = False
        Me.dgvPgto.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvPgto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPgto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPgto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPgto.Enabled = False
        Me.dgvPgto.Location = New System.Drawing.Point(3, 17)
        Me.dgvPgto.Name = "dgvPgto"
        Me.dgvPgto.ReadOnly = True
        Me.dgvPgto.RowHeadersVisible = False
        Me.dgvPgto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPgto.Size = New System.Drawing.Size(327, 112)
        Me.dgvPgto.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(194, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Cliente:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(156, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Tot. Desc:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Total:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(318, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Data:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Num. do Pedido:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvPedidos)
        Me.GroupBox2.Location = New System.Drawing.Point(652, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 277)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pedidos Realizados (Dê um duplo clique para Selecionar o Pedido)"
        '
        'dgvPedidos
        '
        Me.dgvPedidos.AllowUserToAddRows = False
        Me.dgvPedidos.AllowUserToDeleteRows = False
        Me.dgvPedidos.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvPedidos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvPedidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPedidos.ColumnHeadersVisible = False
        Me.dgvPedidos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPedidos.Location = New System.Drawing.Point(3, 17)
        Me.dgvPedidos.Name = "dgvPedidos"
        Me.dgvPedidos.ReadOnly = True
        Me.dgvPedidos.RowHeadersVisible = False
        Me.dgvPedidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPedidos.Size = New System.Drawing.Size(374, 257)
        Me.dgvPedidos.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(833, 334)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 19)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "0.00"
        Me.Label9.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(727, 381)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Horário"
        '
        'btnImpSat
        '
        Me.btnImpSat.BackgroundImage = My.Resources.Resources.Impressora
        Me.btnImpSat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnImpSat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpSat.ForeColor = System.Drawing.Color.Black
        Me.btnImpSat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImpSat.Location = New System.Drawing.Point(967, 370)
        Me.btnImpSat.Name = "btnImpSat"
        Me.btnImpSat.Size = New System.Drawing.Size(65, 35)
        Me.btnImpSat.TabIndex = 31
        Me.btnImpSat.UseVisualStyleBackColor = True
        '
        'dtpDataImpI
        '
        Me.dtpDataImpI.Enabled = False
        Me.dtpDataImpI.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataImpI.Location = New System.Drawing.Point(713, 19)
        Me.dtpDataImpI.Name = "dtpDataImpI"
        Me.dtpDataImpI.Size = New System.Drawing.Size(106, 21)
        Me.dtpDataImpI.TabIndex = 32
        '
        'dtpDataImpF
        '
        Me.dtpDataImpF.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataImpF.Location = New System.Drawing.Point(846, 19)
        Me.dtpDataImpF.Name = "dtpDataImpF"
        Me.dtpDataImpF.Size = New System.Drawing.Size(106, 21)
        Me.dtpDataImpF.TabIndex = 34
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(652, 411)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(380, 348)
        Me.TabControl1.TabIndex = 35
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(372, 322)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Emitente"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Blue
        Me.Label38.Location = New System.Drawing.Point(245, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(51, 13)
        Me.Label38.TabIndex = 9
        Me.Label38.Text = "Label38"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(166, 200)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 13)
        Me.Label37.TabIndex = 8
        Me.Label37.Text = "Label37"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(21, 200)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(44, 13)
        Me.Label36.TabIndex = 7
        Me.Label36.Text = "Label36"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(166, 162)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 13)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Label35"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(21, 162)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(44, 13)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "Label34"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(166, 126)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 13)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Label33"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(21, 126)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Label32"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(21, 94)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Label31"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(21, 59)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Label30"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(21, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(51, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Label28"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmbTipCont)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Controls.Add(Me.cmbIndPag)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.ComboBox2)
        Me.TabPage2.Controls.Add(Me.TextBox4)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.cmbFrete)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.lblCondNFe)
        Me.TabPage2.Controls.Add(Me.cmbIndPres)
        Me.TabPage2.Controls.Add(Me.cmbNatOper)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(372, 322)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tipo"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmbTipCont
        '
        Me.cmbTipCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipCont.FormattingEnabled = True
        Me.cmbTipCont.Items.AddRange(New Object() {"1– Contribuinte ICMS;", "2– Contribuinte isento de Inscrição Estadual;", "9– Não Contribuinte"})
        Me.cmbTipCont.Location = New System.Drawing.Point(105, 116)
        Me.cmbTipCont.Name = "cmbTipCont"
        Me.cmbTipCont.Size = New System.Drawing.Size(253, 21)
        Me.cmbTipCont.TabIndex = 59
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 119)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(88, 13)
        Me.Label48.TabIndex = 58
        Me.Label48.Text = "Ind. Destinatário"
        '
        'cmbIndPag
        '
        Me.cmbIndPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndPag.FormattingEnabled = True
        Me.cmbIndPag.Items.AddRange(New Object() {"0 - Pagamento à Vista", "1 - Pagamento à Prazo"})
        Me.cmbIndPag.Location = New System.Drawing.Point(125, 147)
        Me.cmbIndPag.Name = "cmbIndPag"
        Me.cmbIndPag.Size = New System.Drawing.Size(233, 21)
        Me.cmbIndPag.TabIndex = 57
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 150)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(113, 13)
        Me.Label47.TabIndex = 56
        Me.Label47.Text = "Forma de Pagamento:"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Kg", "Gr"})
        Me.ComboBox2.Location = New System.Drawing.Point(289, 252)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(57, 21)
        Me.ComboBox2.TabIndex = 55
        Me.ComboBox2.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(235, 252)
        Me.TextBox4.MaxLength = 4
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(43, 21)
        Me.TextBox4.TabIndex = 54
        Me.TextBox4.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(187, 255)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 13)
        Me.Label27.TabIndex = 53
        Me.Label27.Text = "Peso..:"
        Me.Label27.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(84, 252)
        Me.TextBox3.MaxLength = 4
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(79, 21)
        Me.TextBox3.TabIndex = 52
        Me.TextBox3.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(86, 215)
        Me.TextBox2.MaxLength = 60
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(260, 21)
        Me.TextBox2.TabIndex = 51
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(84, 181)
        Me.TextBox1.MaxLength = 17
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(126, 21)
        Me.TextBox1.TabIndex = 50
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 255)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(75, 13)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "Qtd. Volumes:"
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 218)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 13)
        Me.Label25.TabIndex = 48
        Me.Label25.Text = "Nome Transp:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 184)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 13)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "CNPJ Transp:"
        '
        'cmbFrete
        '
        Me.cmbFrete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFrete.FormattingEnabled = True
        Me.cmbFrete.Items.AddRange(New Object() {"0– Por conta do emitente;", "1– Por conta do destinatário/remetente;", "2– Por conta de terceiros;", "9– Sem frete. (V2.0)"})
        Me.cmbFrete.Location = New System.Drawing.Point(105, 86)
        Me.cmbFrete.Name = "cmbFrete"
        Me.cmbFrete.Size = New System.Drawing.Size(253, 21)
        Me.cmbFrete.TabIndex = 46
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 89)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 13)
        Me.Label23.TabIndex = 45
        Me.Label23.Text = "Frete"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 13)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "Cond. Impressão:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Nat Operação:"
        '
        'lblCondNFe
        '
        Me.lblCondNFe.AutoSize = True
        Me.lblCondNFe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCondNFe.Location = New System.Drawing.Point(238, 184)
        Me.lblCondNFe.Name = "lblCondNFe"
        Me.lblCondNFe.Size = New System.Drawing.Size(58, 13)
        Me.lblCondNFe.TabIndex = 42
        Me.lblCondNFe.Text = "Condição"
        '
        'cmbIndPres
        '
        Me.cmbIndPres.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndPres.FormattingEnabled = True
        Me.cmbIndPres.Items.AddRange(New Object() {"1 - Operação presencial;", "2 - Operação não presencial, pela Internet;", "3 - Operação não presencial, Teleatendimento;", "4 - NFC-e em operação com entrega em domicílio;", "5 - Operação presencial, fora do estabelecimento;", "9 - Operação não presencial, outros."})
        Me.cmbIndPres.Location = New System.Drawing.Point(105, 51)
        Me.cmbIndPres.Name = "cmbIndPres"
        Me.cmbIndPres.Size = New System.Drawing.Size(253, 21)
        Me.cmbIndPres.TabIndex = 41
        '
        'cmbNatOper
        '
        Me.cmbNatOper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNatOper.FormattingEnabled = True
        Me.cmbNatOper.Items.AddRange(New Object() {"Venda de Mercadorias", "Devolução de Mercadorias", "Remessa para troca em Garantia", "Venda de Ativo Imobilizado", "Retorno de mercadoria ou bem recebido em demonstração"})
        Me.cmbNatOper.Location = New System.Drawing.Point(90, 17)
        Me.cmbNatOper.Name = "cmbNatOper"
        Me.cmbNatOper.Size = New System.Drawing.Size(270, 21)
        Me.cmbNatOper.TabIndex = 40
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtEmailCli)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtNFeUF)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.btnMunicipio)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.txtNFeIM)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtNFeTel)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtNFeIE)
        Me.TabPage1.Controls.Add(Me.txtNFeEnd)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtNFeCEP)
        Me.TabPage1.Controls.Add(Me.txtNFeMun)
        Me.TabPage1.Controls.Add(Me.txtNFeCMu)
        Me.TabPage1.Controls.Add(Me.txtNFeBai)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(372, 322)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Destinatário"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtEmailCli
        '
        Me.txtEmailCli.BackColor = System.Drawing.Color.OldLace
        Me.txtEmailCli.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmailCli.Location = New System.Drawing.Point(20, 293)
        Me.txtEmailCli.MaxLength = 30
        Me.txtEmailCli.Name = "txtEmailCli"
        Me.txtEmailCli.Size = New System.Drawing.Size(340, 21)
        Me.txtEmailCli.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkRed
        Me.Label8.Location = New System.Drawing.Point(17, 277)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "E-mail do Cliente"
        '
        'txtNFeUF
        '
        Me.txtNFeUF.Enabled = False
        Me.txtNFeUF.Location = New System.Drawing.Point(12, 122)
        Me.txtNFeUF.MaxLength = 2
        Me.txtNFeUF.Name = "txtNFeUF"
        Me.txtNFeUF.Size = New System.Drawing.Size(37, 21)
        Me.txtNFeUF.TabIndex = 40
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(9, 106)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(40, 13)
        Me.Label49.TabIndex = 39
        Me.Label49.Text = "Estado"
        '
        'btnMunicipio
        '
        Me.btnMunicipio.Location = New System.Drawing.Point(229, 113)
        Me.btnMunicipio.Name = "btnMunicipio"
        Me.btnMunicipio.Size = New System.Drawing.Size(123, 46)
        Me.btnMunicipio.TabIndex = 29
        Me.btnMunicipio.Text = "Pesquisar Municipios"
        Me.btnMunicipio.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(125, 233)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 38
        Me.Label22.Text = "Insc. Municipal"
        '
        'txtNFeIM
        '
        Me.txtNFeIM.Location = New System.Drawing.Point(128, 249)
        Me.txtNFeIM.MaxLength = 9
        Me.txtNFeIM.Name = "txtNFeIM"
        Me.txtNFeIM.Size = New System.Drawing.Size(93, 21)
        Me.txtNFeIM.TabIndex = 33
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(257, 233)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(25, 13)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "Tel:"
        '
        'txtNFeTel
        '
        Me.txtNFeTel.Location = New System.Drawing.Point(260, 249)
        Me.txtNFeTel.MaxLength = 9
        Me.txtNFeTel.Name = "txtNFeTel"
        Me.txtNFeTel.Size = New System.Drawing.Size(100, 21)
        Me.txtNFeTel.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 233)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Insc. Estadual"
        '
        'txtNFeIE
        '
        Me.txtNFeIE.Location = New System.Drawing.Point(12, 249)
        Me.txtNFeIE.MaxLength = 12
        Me.txtNFeIE.Name = "txtNFeIE"
        Me.txtNFeIE.Size = New System.Drawing.Size(93, 21)
        Me.txtNFeIE.TabIndex = 32
        '
        'txtNFeEnd
        '
        Me.txtNFeEnd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNFeEnd.Location = New System.Drawing.Point(12, 26)
        Me.txtNFeEnd.MaxLength = 60
        Me.txtNFeEnd.Name = "txtNFeEnd"
        Me.txtNFeEnd.Size = New System.Drawing.Size(348, 21)
        Me.txtNFeEnd.TabIndex = 26
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(264, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "CEP:"
        '
        'txtNFeCEP
        '
        Me.txtNFeCEP.Location = New System.Drawing.Point(267, 77)
        Me.txtNFeCEP.MaxLength = 8
        Me.txtNFeCEP.Name = "txtNFeCEP"
        Me.txtNFeCEP.Size = New System.Drawing.Size(93, 21)
        Me.txtNFeCEP.TabIndex = 28
        '
        'txtNFeMun
        '
        Me.txtNFeMun.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNFeMun.Enabled = False
        Me.txtNFeMun.Location = New System.Drawing.Point(12, 202)
        Me.txtNFeMun.MaxLength = 30
        Me.txtNFeMun.Name = "txtNFeMun"
        Me.txtNFeMun.Size = New System.Drawing.Size(340, 21)
        Me.txtNFeMun.TabIndex = 31
        '
        'txtNFeCMu
        '
        Me.txtNFeCMu.Enabled = False
        Me.txtNFeCMu.Location = New System.Drawing.Point(12, 162)
        Me.txtNFeCMu.MaxLength = 9
        Me.txtNFeCMu.Name = "txtNFeCMu"
        Me.txtNFeCMu.Size = New System.Drawing.Size(77, 21)
        Me.txtNFeCMu.TabIndex = 30
        '
        'txtNFeBai
        '
        Me.txtNFeBai.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNFeBai.Location = New System.Drawing.Point(12, 77)
        Me.txtNFeBai.MaxLength = 20
        Me.txtNFeBai.Name = "txtNFeBai"
        Me.txtNFeBai.Size = New System.Drawing.Size(231, 21)
        Me.txtNFeBai.TabIndex = 27
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 146)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Cod. Mun:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 186)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Mun.:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Bair:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "End:"
        '
        'TabPage4
        '
        Me.TabPage4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TabPage4.Controls.Add(Me.Label46)
        Me.TabPage4.Controls.Add(Me.Label45)
        Me.TabPage4.Controls.Add(Me.txtNFRef2)
        Me.TabPage4.Controls.Add(Me.Label44)
        Me.TabPage4.Controls.Add(Me.txtNFRef1)
        Me.TabPage4.Controls.Add(Me.Label40)
        Me.TabPage4.Controls.Add(Me.txtComplemento)
        Me.TabPage4.Controls.Add(Me.btnValidar)
        Me.TabPage4.Controls.Add(Me.lblNFe)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.txtNFeObs)
        Me.TabPage4.Controls.Add(Me.btnGerNFe)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.txtNumNota)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(372, 322)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Gerar NFe"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        Me.Label46.Location = New System.Drawing.Point(10, 182)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(20, 13)
        Me.Label46.TabIndex = 51
        Me.Label46.Text = "2ª"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Blue
        Me.Label45.Location = New System.Drawing.Point(10, 155)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(20, 13)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = "1ª"
        '
        'txtNFRef2
        '
        Me.txtNFRef2.BackColor = System.Drawing.Color.Beige
        Me.txtNFRef2.Location = New System.Drawing.Point(36, 179)
        Me.txtNFRef2.MaxLength = 44
        Me.txtNFRef2.Name = "txtNFRef2"
        Me.txtNFRef2.Size = New System.Drawing.Size(318, 21)
        Me.txtNFRef2.TabIndex = 43
        Me.txtNFRef2.WordWrap = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(10, 131)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(337, 13)
        Me.Label44.TabIndex = 48
        Me.Label44.Text = "Para Devolução/Troca informe o Chave da NF-e de Entrada"
        '
        'txtNFRef1
        '
        Me.txtNFRef1.BackColor = System.Drawing.Color.Beige
        Me.txtNFRef1.Location = New System.Drawing.Point(36, 152)
        Me.txtNFRef1.MaxLength = 44
        Me.txtNFRef1.Name = "txtNFRef1"
        Me.txtNFRef1.Size = New System.Drawing.Size(318, 21)
        Me.txtNFRef1.TabIndex = 42
        Me.txtNFRef1.WordWrap = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Maroon
        Me.Label40.Location = New System.Drawing.Point(6, 84)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(155, 13)
        Me.Label40.TabIndex = 46
        Me.Label40.Text = "Mensagem complementar"
        '
        'txtComplemento
        '
        Me.txtComplemento.Location = New System.Drawing.Point(9, 102)
        Me.txtComplemento.MaxLength = 200
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(345, 21)
        Me.txtComplemento.TabIndex = 45
        Me.txtComplemento.WordWrap = False
        '
        'btnValidar
        '
        Me.btnValidar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnValidar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidar.ForeColor = System.Drawing.Color.Red
        Me.btnValidar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnValidar.Location = New System.Drawing.Point(301, 8)
        Me.btnValidar.Name = "btnValidar"
        Me.btnValidar.Size = New System.Drawing.Size(53, 35)
        Me.btnValidar.TabIndex = 44
        Me.btnValidar.Text = "Validar NF-e"
        Me.btnValidar.UseVisualStyleBackColor = True
        '
        'lblNFe
        '
        Me.lblNFe.AutoSize = True
        Me.lblNFe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFe.ForeColor = System.Drawing.Color.Green
        Me.lblNFe.Location = New System.Drawing.Point(166, 11)
        Me.lblNFe.Name = "lblNFe"
        Me.lblNFe.Size = New System.Drawing.Size(19, 13)
        Me.lblNFe.TabIndex = 43
        Me.lblNFe.Text = "..."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 13)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Observação.."
        '
        'txtNFeObs
        '
        Me.txtNFeObs.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNFeObs.Enabled = False
        Me.txtNFeObs.Location = New System.Drawing.Point(9, 54)
        Me.txtNFeObs.MaxLength = 200
        Me.txtNFeObs.Name = "txtNFeObs"
        Me.txtNFeObs.Size = New System.Drawing.Size(345, 21)
        Me.txtNFeObs.TabIndex = 41
        Me.txtNFeObs.WordWrap = False
        '
        'btnGerNFe
        '
        Me.btnGerNFe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnGerNFe.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGerNFe.Location = New System.Drawing.Point(0, 281)
        Me.btnGerNFe.Name = "btnGerNFe"
        Me.btnGerNFe.Size = New System.Drawing.Size(372, 41)
        Me.btnGerNFe.TabIndex = 44
        Me.btnGerNFe.Text = "&Gerar NFe"
        Me.btnGerNFe.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Próxima Nota:"
        '
        'txtNumNota
        '
        Me.txtNumNota.Enabled = False
        Me.txtNumNota.Location = New System.Drawing.Point(98, 8)
        Me.txtNumNota.MaxLength = 9
        Me.txtNumNota.Name = "txtNumNota"
        Me.txtNumNota.Size = New System.Drawing.Size(62, 21)
        Me.txtNumNota.TabIndex = 38
        Me.txtNumNota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnCancNFe)
        Me.TabPage5.Controls.Add(Me.txtMotCancelamento)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.txtProtAutorizacao)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.txtNumNfe)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.ForeColor = System.Drawing.Color.Maroon
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(372, 322)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Cancelar"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnCancNFe
        '
        Me.btnCancNFe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancNFe.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancNFe.Location = New System.Drawing.Point(0, 281)
        Me.btnCancNFe.Name = "btnCancNFe"
        Me.btnCancNFe.Size = New System.Drawing.Size(372, 41)
        Me.btnCancNFe.TabIndex = 47
        Me.btnCancNFe.Text = "&Processar Cancelamento de NFe"
        Me.btnCancNFe.UseVisualStyleBackColor = True
        '
        'txtMotCancelamento
        '
        Me.txtMotCancelamento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMotCancelamento.Location = New System.Drawing.Point(15, 143)
        Me.txtMotCancelamento.MaxLength = 60
        Me.txtMotCancelamento.Name = "txtMotCancelamento"
        Me.txtMotCancelamento.Size = New System.Drawing.Size(345, 21)
        Me.txtMotCancelamento.TabIndex = 46
        Me.txtMotCancelamento.WordWrap = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Red
        Me.Label43.Location = New System.Drawing.Point(12, 124)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(164, 14)
        Me.Label43.TabIndex = 45
        Me.Label43.Text = "Motivo do Cancelamento:"
        '
        'txtProtAutorizacao
        '
        Me.txtProtAutorizacao.BackColor = System.Drawing.SystemColors.Info
        Me.txtProtAutorizacao.Location = New System.Drawing.Point(15, 85)
        Me.txtProtAutorizacao.MaxLength = 50
        Me.txtProtAutorizacao.Name = "txtProtAutorizacao"
        Me.txtProtAutorizacao.Size = New System.Drawing.Size(345, 21)
        Me.txtProtAutorizacao.TabIndex = 44
        Me.txtProtAutorizacao.WordWrap = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Green
        Me.Label42.Location = New System.Drawing.Point(12, 66)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(213, 14)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "Numero do Protocolo de Autorização:"
        '
        'txtNumNfe
        '
        Me.txtNumNfe.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txtNumNfe.Location = New System.Drawing.Point(15, 30)
        Me.txtNumNfe.MaxLength = 50
        Me.txtNumNfe.Name = "txtNumNfe"
        Me.txtNumNfe.Size = New System.Drawing.Size(345, 21)
        Me.txtNumNfe.TabIndex = 42
        Me.txtNumNfe.WordWrap = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.Location = New System.Drawing.Point(12, 11)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(147, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Numero da NF-e (Chave):"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.txtRetornoNFe)
        Me.TabPage6.Controls.Add(Me.dgvRetorno)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(372, 322)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Retorno NF-e"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'txtRetornoNFe
        '
        Me.txtRetornoNFe.BackColor = System.Drawing.SystemColors.Info
        Me.txtRetornoNFe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRetornoNFe.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetornoNFe.ForeColor = System.Drawing.Color.DarkRed
        Me.txtRetornoNFe.Location = New System.Drawing.Point(0, 211)
        Me.txtRetornoNFe.Multiline = True
        Me.txtRetornoNFe.Name = "txtRetornoNFe"
        Me.txtRetornoNFe.Size = New System.Drawing.Size(372, 111)
        Me.txtRetornoNFe.TabIndex = 1
        '
        'dgvRetorno
        '
        Me.dgvRetorno.AllowUserToAddRows = False
        Me.dgvRetorno.AllowUserToDeleteRows = False
        Me.dgvRetorno.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvRetorno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvRetorno.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRetorno.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvRetorno.Location = New System.Drawing.Point(0, 0)
        Me.dgvRetorno.Name = "dgvRetorno"
        Me.dgvRetorno.ReadOnly = True
        Me.dgvRetorno.RowHeadersVisible = False
        Me.dgvRetorno.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRetorno.Size = New System.Drawing.Size(372, 211)
        Me.dgvRetorno.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(742, 334)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 19)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Impresso.."
        '
        'Cupom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.BackgroundImage = My.Resources.Resources.rain_icon
        Me.ClientSize = New System.Drawing.Size(1048, 780)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.dtpDataImpF)
        Me.Controls.Add(Me.dtpDataImpI)
        Me.Controls.Add(Me.btnImpSat)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicImp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "Cupom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Cupom Fiscal"
        CType(Me.PicImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvPgto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.dgvRetorno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
