Partial Class Clientes
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Clientes))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmbPesquisa = New System.Windows.Forms.ComboBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.txtNomes = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbRamoAtiv = New System.Windows.Forms.ComboBox()
        Me.btnCEP = New System.Windows.Forms.Button()
        Me.txtDesconto = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCredito = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEvento = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LabelIM = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.mskFax = New System.Windows.Forms.MaskedTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtContato = New System.Windows.Forms.TextBox()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me.txtSexo = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtInsc_Est = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbEstado = New System.Windows.Forms.ComboBox()
        Me.mskCEP = New System.Windows.Forms.MaskedTextBox()
        Me.mskTelefone = New System.Windows.Forms.MaskedTextBox()
        Me.mskCPF_CNPJ = New System.Windows.Forms.MaskedTextBox()
        Me.mskCelular = New System.Windows.Forms.MaskedTextBox()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.txtBairro = New System.Windows.Forms.TextBox()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblMarcados = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cmbForma = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.dtpRecebido = New System.Windows.Forms.DateTimePicker()
        Me.txtValRec = New System.Windows.Forms.TextBox()
        Me.txtValDoc = New System.Windows.Forms.TextBox()
        Me.btnConfirma = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnPgtoPar = New System.Windows.Forms.Button()
        Me.btnFicha = New System.Windows.Forms.Button()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.btnNovo = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dgvContasR = New System.Windows.Forms.DataGridView()
        Me.chkColuna = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.dgvCtaPagas = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.btnGravar = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.btnAlterar = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.dtpNascimento = New System.Windows.Forms.DateTimePicker()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgvContasR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.dgvCtaPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(4, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(546, 395)
        Me.TabControl1.TabIndex = 23
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.cmbPesquisa)
        Me.TabPage1.Controls.Add(Me.dgv)
        Me.TabPage1.Controls.Add(Me.txtNomes)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(538, 362)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Consulta"
        '
        'cmbPesquisa
        '
        Me.cmbPesquisa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPesquisa.FormattingEnabled = True
        Me.cmbPesquisa.Items.AddRange(New Object() {"Nome", "Cod_Cli", "Cpf_Cnpj", "Evento"})
        Me.cmbPesquisa.Location = New System.Drawing.Point(17, 9)
        Me.cmbPesquisa.Name = "cmbPesquisa"
        Me.cmbPesquisa.Size = New System.Drawing.Size(158, 21)
        Me.cmbPesquisa.TabIndex = 6
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.Silver
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.ColumnHeadersVisible = False
        Me.dgv.Location = New System.Drawing.Point(6, 41)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(526, 315)
        Me.dgv.TabIndex = 4
        '
        'txtNomes
        '
        Me.txtNomes.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomes.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNomes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomes.Location = New System.Drawing.Point(181, 11)
        Me.txtNomes.MaxLength = 50
        Me.txtNomes.Name = "txtNomes"
        Me.txtNomes.Size = New System.Drawing.Size(330, 20)
        Me.txtNomes.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.dtpNascimento)
        Me.TabPage2.Controls.Add(Me.cmbRamoAtiv)
        Me.TabPage2.Controls.Add(Me.btnCEP)
        Me.TabPage2.Controls.Add(Me.txtDesconto)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtCredito)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtEvento)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.LabelIM)
        Me.TabPage2.Controls.Add(Me.txtSite)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.mskFax)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtContato)
        Me.TabPage2.Controls.Add(Me.dtpData)
        Me.TabPage2.Controls.Add(Me.txtSexo)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtInsc_Est)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.cmbEstado)
        Me.TabPage2.Controls.Add(Me.mskCEP)
        Me.TabPage2.Controls.Add(Me.mskTelefone)
        Me.TabPage2.Controls.Add(Me.mskCPF_CNPJ)
        Me.TabPage2.Controls.Add(Me.mskCelular)
        Me.TabPage2.Controls.Add(Me.txtObservacao)
        Me.TabPage2.Controls.Add(Me.txtEmail)
        Me.TabPage2.Controls.Add(Me.txtCidade)
        Me.TabPage2.Controls.Add(Me.txtBairro)
        Me.TabPage2.Controls.Add(Me.txtEndereco)
        Me.TabPage2.Controls.Add(Me.txtNome)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(538, 369)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Cadastro"
        '
        'cmbRamoAtiv
        '
        Me.cmbRamoAtiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRamoAtiv.FormattingEnabled = True
        Me.cmbRamoAtiv.Items.AddRange(New Object() {"Escola", "Igreja", "Outros"})
        Me.cmbRamoAtiv.Location = New System.Drawing.Point(90, 238)
        Me.cmbRamoAtiv.Name = "cmbRamoAtiv"
        Me.cmbRamoAtiv.Size = New System.Drawing.Size(133, 21)
        Me.cmbRamoAtiv.TabIndex = 16
        '
        'btnCEP
        '
        Me.btnCEP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCEP.Enabled = False
        Me.btnCEP.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCEP.ForeColor = System.Drawing.Color.LightSalmon
        Me.btnCEP.Image = My.Resources.Resources.map_magnify
        Me.btnCEP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCEP.Location = New System.Drawing.Point(269, 111)
        Me.btnCEP.Name = "btnCEP"
        Me.btnCEP.Size = New System.Drawing.Size(24, 25)
        Me.btnCEP.TabIndex = 80
        Me.btnCEP.Tag = "Utiliza Saldo do Cliente para Pgto"
        Me.btnCEP.UseVisualStyleBackColor = True
        '
        'txtDesconto
        '
        Me.txtDesconto.BackColor = System.Drawing.SystemColors.Info
        Me.txtDesconto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesconto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDesconto.Enabled = False
        Me.txtDesconto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesconto.Location = New System.Drawing.Point(469, 213)
        Me.txtDesconto.MaxLength = 12
        Me.txtDesconto.Name = "txtDesconto"
        Me.txtDesconto.Size = New System.Drawing.Size(59, 20)
        Me.txtDesconto.TabIndex = 15
        Me.txtDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label1.Location = New System.Drawing.Point(400, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Desconto:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(220, 484)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Insc. Est.:"
        '
        'txtCredito
        '
        Me.txtCredito.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCredito.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCredito.Enabled = False
        Me.txtCredito.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCredito.Location = New System.Drawing.Point(337, 238)
        Me.txtCredito.MaxLength = 12
        Me.txtCredito.Name = "txtCredito"
        Me.txtCredito.Size = New System.Drawing.Size(82, 20)
        Me.txtCredito.TabIndex = 17
        Me.txtCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCredito.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Maroon
        Me.Label19.Location = New System.Drawing.Point(229, 240)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 13)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "Saldo de Credito:"
        Me.Label19.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(6, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 68
        Me.Label18.Text = "Endereço:"
        '
        'txtEvento
        '
        Me.txtEvento.BackColor = System.Drawing.Color.Yellow
        Me.txtEvento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEvento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEvento.Enabled = False
        Me.txtEvento.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvento.Location = New System.Drawing.Point(339, 9)
        Me.txtEvento.MaxLength = 50
        Me.txtEvento.Name = "txtEvento"
        Me.txtEvento.Size = New System.Drawing.Size(189, 20)
        Me.txtEvento.TabIndex = 22
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(288, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 67
        Me.Label14.Text = "Evento:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(130, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Pessoa Física"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'LabelIM
        '
        Me.LabelIM.AutoSize = True
        Me.LabelIM.BackColor = System.Drawing.Color.Transparent
        Me.LabelIM.Location = New System.Drawing.Point(5, 240)
        Me.LabelIM.Name = "LabelIM"
        Me.LabelIM.Size = New System.Drawing.Size(72, 13)
        Me.LabelIM.TabIndex = 65
        Me.LabelIM.Text = "Classificação:"
        '
        'txtSite
        '
        Me.txtSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSite.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtSite.Enabled = False
        Me.txtSite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSite.Location = New System.Drawing.Point(90, 188)
        Me.txtSite.MaxLength = 60
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(438, 20)
        Me.txtSite.TabIndex = 12
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(5, 189)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 13)
        Me.Label21.TabIndex = 63
        Me.Label21.Text = "Site"
        '
        'mskFax
        '
        Me.mskFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskFax.Enabled = False
        Me.mskFax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskFax.Location = New System.Drawing.Point(421, 138)
        Me.mskFax.Name = "mskFax"
        Me.mskFax.Size = New System.Drawing.Size(107, 20)
        Me.mskFax.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(381, 140)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 61
        Me.Label20.Text = "Tel 3:"
        '
        'txtContato
        '
        Me.txtContato.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContato.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContato.Enabled = False
        Me.txtContato.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContato.Location = New System.Drawing.Point(363, 113)
        Me.txtContato.MaxLength = 25
        Me.txtContato.Name = "txtContato"
        Me.txtContato.Size = New System.Drawing.Size(165, 20)
        Me.txtContato.TabIndex = 7
        '
        'dtpData
        '
        Me.dtpData.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpData.Enabled = False
        Me.dtpData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData.Location = New System.Drawing.Point(425, 239)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(103, 21)
        Me.dtpData.TabIndex = 18
        '
        'txtSexo
        '
        Me.txtSexo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSexo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSexo.Enabled = False
        Me.txtSexo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSexo.Location = New System.Drawing.Point(267, 10)
        Me.txtSexo.MaxLength = 1
        Me.txtSexo.Name = "txtSexo"
        Me.txtSexo.Size = New System.Drawing.Size(15, 20)
        Me.txtSexo.TabIndex = 21
        Me.txtSexo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(229, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 50
        Me.Label17.Text = "Sexo"
        '
        'txtInsc_Est
        '
        Me.txtInsc_Est.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInsc_Est.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtInsc_Est.Enabled = False
        Me.txtInsc_Est.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsc_Est.Location = New System.Drawing.Point(284, 213)
        Me.txtInsc_Est.MaxLength = 12
        Me.txtInsc_Est.Name = "txtInsc_Est"
        Me.txtInsc_Est.Size = New System.Drawing.Size(108, 20)
        Me.txtInsc_Est.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(207, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "RG/Insc. Est.:"
        '
        'cmbEstado
        '
        Me.cmbEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstado.Enabled = False
        Me.cmbEstado.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbEstado.FormattingEnabled = True
        Me.cmbEstado.Items.AddRange(New Object() {"SP", "AC", "AL", "AM", "AP", "BA", "CE", "DF", "ES", "GO", "MA", "MG", "MS", "MT", "PA", "PB", "PE", "PI", "PR", "RJ", "RN", "RO", "RR", "RS", "SC", "SE", "TO"})
        Me.cmbEstado.Location = New System.Drawing.Point(90, 111)
        Me.cmbEstado.Name = "cmbEstado"
        Me.cmbEstado.Size = New System.Drawing.Size(46, 21)
        Me.cmbEstado.TabIndex = 5
        '
        'mskCEP
        '
        Me.mskCEP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskCEP.Enabled = False
        Me.mskCEP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCEP.Location = New System.Drawing.Point(193, 113)
        Me.mskCEP.Mask = "00000-999"
        Me.mskCEP.Name = "mskCEP"
        Me.mskCEP.Size = New System.Drawing.Size(71, 20)
        Me.mskCEP.TabIndex = 6
        '
        'mskTelefone
        '
        Me.mskTelefone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskTelefone.Enabled = False
        Me.mskTelefone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskTelefone.Location = New System.Drawing.Point(90, 138)
        Me.mskTelefone.Name = "mskTelefone"
        Me.mskTelefone.Size = New System.Drawing.Size(99, 20)
        Me.mskTelefone.TabIndex = 8
        '
        'mskCPF_CNPJ
        '
        Me.mskCPF_CNPJ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskCPF_CNPJ.Enabled = False
        Me.mskCPF_CNPJ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCPF_CNPJ.Location = New System.Drawing.Point(90, 213)
        Me.mskCPF_CNPJ.Name = "mskCPF_CNPJ"
        Me.mskCPF_CNPJ.Size = New System.Drawing.Size(102, 20)
        Me.mskCPF_CNPJ.TabIndex = 13
        '
        'mskCelular
        '
        Me.mskCelular.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskCelular.Enabled = False
        Me.mskCelular.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCelular.Location = New System.Drawing.Point(260, 138)
        Me.mskCelular.Name = "mskCelular"
        Me.mskCelular.Size = New System.Drawing.Size(107, 20)
        Me.mskCelular.TabIndex = 9
        '
        'txtObservacao
        '
        Me.txtObservacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObservacao.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObservacao.Enabled = False
        Me.txtObservacao.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(90, 265)
        Me.txtObservacao.MaxLength = 200
        Me.txtObservacao.Multiline = True
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(438, 69)
        Me.txtObservacao.TabIndex = 19
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEmail.Enabled = False
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(90, 164)
        Me.txtEmail.MaxLength = 60
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(438, 20)
        Me.txtEmail.TabIndex = 11
        '
        'txtCidade
        '
        Me.txtCidade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCidade.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCidade.Enabled = False
        Me.txtCidade.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCidade.Location = New System.Drawing.Point(363, 87)
        Me.txtCidade.MaxLength = 25
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Size = New System.Drawing.Size(165, 20)
        Me.txtCidade.TabIndex = 4
        '
        'txtBairro
        '
        Me.txtBairro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBairro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBairro.Enabled = False
        Me.txtBairro.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBairro.Location = New System.Drawing.Point(90, 87)
        Me.txtBairro.MaxLength = 25
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(149, 20)
        Me.txtBairro.TabIndex = 3
        '
        'txtEndereco
        '
        Me.txtEndereco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndereco.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEndereco.Enabled = False
        Me.txtEndereco.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndereco.Location = New System.Drawing.Point(90, 61)
        Me.txtEndereco.MaxLength = 60
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(438, 20)
        Me.txtEndereco.TabIndex = 2
        '
        'txtNome
        '
        Me.txtNome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Enabled = False
        Me.txtNome.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(90, 36)
        Me.txtNome.MaxLength = 60
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(438, 20)
        Me.txtNome.TabIndex = 1
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(58, 10)
        Me.TextBox3.MaxLength = 4
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(42, 20)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(5, 266)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 13)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Observações:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(311, 115)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Contato"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(5, 165)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "EMail:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(5, 214)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "CPF/CNPJ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(220, 140)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Tel 2:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(5, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Tel 1:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(152, 114)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "CEP:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(5, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Estado:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(287, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Cidade:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(6, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Bairro:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Nome:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(7, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Código:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.lblMarcados)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.cmbForma)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.btnCancelar)
        Me.GroupBox3.Controls.Add(Me.dtpRecebido)
        Me.GroupBox3.Controls.Add(Me.txtValRec)
        Me.GroupBox3.Controls.Add(Me.txtValDoc)
        Me.GroupBox3.Controls.Add(Me.btnConfirma)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(190, 407)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 198)
        Me.GroupBox3.TabIndex = 73
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Registro de Pagamento"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(187, 85)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(76, 13)
        Me.Label29.TabIndex = 85
        Me.Label29.Text = "Vl. Atualizado:"
        '
        'lblMarcados
        '
        Me.lblMarcados.AutoSize = True
        Me.lblMarcados.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarcados.ForeColor = System.Drawing.Color.Green
        Me.lblMarcados.Location = New System.Drawing.Point(307, 43)
        Me.lblMarcados.Name = "lblMarcados"
        Me.lblMarcados.Size = New System.Drawing.Size(22, 23)
        Me.lblMarcados.TabIndex = 84
        Me.lblMarcados.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(292, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(62, 13)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "Marcados"
        '
        'cmbForma
        '
        Me.cmbForma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForma.FormattingEnabled = True
        Me.cmbForma.Location = New System.Drawing.Point(9, 164)
        Me.cmbForma.Name = "cmbForma"
        Me.cmbForma.Size = New System.Drawing.Size(255, 21)
        Me.cmbForma.TabIndex = 82
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(269, 85)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 13)
        Me.Label28.TabIndex = 81
        Me.Label28.Text = "*"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(22, 13)
        Me.Label27.TabIndex = 80
        Me.Label27.Text = "---"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(211, 51)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 13)
        Me.Label26.TabIndex = 79
        Me.Label26.Text = "*******"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(201, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 13)
        Me.Label25.TabIndex = 78
        Me.Label25.Text = "Documento"
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnCancelar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Image = My.Resources.Resources.arrow_undo
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(208, 113)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 35)
        Me.btnCancelar.TabIndex = 77
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        Me.btnCancelar.Visible = False
        '
        'dtpRecebido
        '
        Me.dtpRecebido.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRecebido.Location = New System.Drawing.Point(66, 111)
        Me.dtpRecebido.Name = "dtpRecebido"
        Me.dtpRecebido.Size = New System.Drawing.Size(100, 21)
        Me.dtpRecebido.TabIndex = 76
        Me.dtpRecebido.Visible = False
        '
        'txtValRec
        '
        Me.txtValRec.Location = New System.Drawing.Point(66, 82)
        Me.txtValRec.Name = "txtValRec"
        Me.txtValRec.Size = New System.Drawing.Size(100, 21)
        Me.txtValRec.TabIndex = 75
        Me.txtValRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValRec.Visible = False
        '
        'txtValDoc
        '
        Me.txtValDoc.Enabled = False
        Me.txtValDoc.Location = New System.Drawing.Point(66, 53)
        Me.txtValDoc.Name = "txtValDoc"
        Me.txtValDoc.Size = New System.Drawing.Size(100, 21)
        Me.txtValDoc.TabIndex = 74
        Me.txtValDoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValDoc.Visible = False
        '
        'btnConfirma
        '
        Me.btnConfirma.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnConfirma.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfirma.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnConfirma.Image = My.Resources.Resources.tick
        Me.btnConfirma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfirma.Location = New System.Drawing.Point(273, 156)
        Me.btnConfirma.Name = "btnConfirma"
        Me.btnConfirma.Size = New System.Drawing.Size(80, 35)
        Me.btnConfirma.TabIndex = 73
        Me.btnConfirma.Text = "&Confirmar"
        Me.btnConfirma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConfirma.UseVisualStyleBackColor = True
        Me.btnConfirma.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 115)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Data:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 85)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Vl. Pago:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 56)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Valor:"
        '
        'btnPgtoPar
        '
        Me.btnPgtoPar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPgtoPar.BackgroundImage = My.Resources.Resources.calculator_icon
        Me.btnPgtoPar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnPgtoPar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgtoPar.ForeColor = System.Drawing.Color.Green
        Me.btnPgtoPar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPgtoPar.Location = New System.Drawing.Point(8, 560)
        Me.btnPgtoPar.Name = "btnPgtoPar"
        Me.btnPgtoPar.Size = New System.Drawing.Size(85, 45)
        Me.btnPgtoPar.TabIndex = 71
        Me.btnPgtoPar.Text = "&Pagamento"
        Me.btnPgtoPar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPgtoPar.UseVisualStyleBackColor = True
        '
        'btnFicha
        '
        Me.btnFicha.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnFicha.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFicha.ForeColor = System.Drawing.Color.Black
        Me.btnFicha.Image = My.Resources.Resources.page_word
        Me.btnFicha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFicha.Location = New System.Drawing.Point(8, 509)
        Me.btnFicha.Name = "btnFicha"
        Me.btnFicha.Size = New System.Drawing.Size(175, 45)
        Me.btnFicha.TabIndex = 31
        Me.btnFicha.Text = "&Abrir Contratos"
        Me.btnFicha.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnExcluir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.Image = My.Resources.Resources.cross
        Me.btnExcluir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcluir.Location = New System.Drawing.Point(8, 458)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(85, 45)
        Me.btnExcluir.TabIndex = 26
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'btnNovo
        '
        Me.btnNovo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNovo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovo.Image = My.Resources.Resources.page
        Me.btnNovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNovo.Location = New System.Drawing.Point(8, 407)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.Size = New System.Drawing.Size(85, 45)
        Me.btnNovo.TabIndex = 24
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(556, 28)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(507, 574)
        Me.TabControl2.TabIndex = 74
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgvContasR)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(499, 548)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Contas em Aberto"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgvContasR
        '
        Me.dgvContasR.AllowUserToAddRows = False
        Me.dgvContasR.AllowUserToDeleteRows = False
        Me.dgvContasR.BackgroundColor = System.Drawing.SystemColors.ButtonShadow
        Me.dgvContasR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvContasR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContasR.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkColuna})
        Me.dgvContasR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvContasR.Location = New System.Drawing.Point(3, 3)
        Me.dgvContasR.Name = "dgvContasR"
        Me.dgvContasR.ReadOnly = True
        Me.dgvContasR.RowHeadersVisible = False
        Me.dgvContasR.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvContasR.Size = New System.Drawing.Size(493, 542)
        Me.dgvContasR.TabIndex = 1
        '
        'chkColuna
        '
        Me.chkColuna.HeaderText = "Marcar"
        Me.chkColuna.Name = "chkColuna"
        Me.chkColuna.ReadOnly = True
        Me.chkColuna.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chkColuna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgvCtaPagas)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(499, 548)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Contas Pagas"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'dgvCtaPagas
        '
        Me.dgvCtaPagas.AllowUserToAddRows = False
        Me.dgvCtaPagas.AllowUserToDeleteRows = False
        Me.dgvCtaPagas.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvCtaPagas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCtaPagas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCtaPagas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCtaPagas.Location = New System.Drawing.Point(3, 3)
        Me.dgvCtaPagas.Name = "dgvCtaPagas"
        Me.dgvCtaPagas.ReadOnly = True
        Me.dgvCtaPagas.RowHeadersVisible = False
        Me.dgvCtaPagas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCtaPagas.Size = New System.Drawing.Size(493, 542)
        Me.dgvCtaPagas.TabIndex = 5
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button1)
        Me.TabPage5.Controls.Add(Me.txtHistorico)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(499, 548)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Anotações Complementares"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1.Image = My.Resources.Resources.wand
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(161, 495)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(201, 35)
        Me.Button1.TabIndex = 74
        Me.Button1.Text = "&Atualizar Anotações"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtHistorico
        '
        Me.txtHistorico.BackColor = System.Drawing.Color.Khaki
        Me.txtHistorico.Location = New System.Drawing.Point(3, 3)
        Me.txtHistorico.Multiline = True
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHistorico.Size = New System.Drawing.Size(493, 478)
        Me.txtHistorico.TabIndex = 0
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGravar.Enabled = False
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.Image = My.Resources.Resources.disk_multiple
        Me.btnGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGravar.Location = New System.Drawing.Point(98, 458)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(85, 45)
        Me.btnGravar.TabIndex = 27
        Me.btnGravar.Text = "&Gravar"
        Me.btnGravar.UseVisualStyleBackColor = True
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSair.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = My.Resources.Resources.door_out
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(98, 560)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(85, 45)
        Me.btnSair.TabIndex = 32
        Me.btnSair.Text = "&Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'btnAlterar
        '
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAlterar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlterar.Image = My.Resources.Resources.page_edit
        Me.btnAlterar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlterar.Location = New System.Drawing.Point(99, 407)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.Size = New System.Drawing.Size(85, 45)
        Me.btnAlterar.TabIndex = 25
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Maroon
        Me.Label31.Location = New System.Drawing.Point(6, 346)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(126, 13)
        Me.Label31.TabIndex = 82
        Me.Label31.Text = "Data de Nascimento.."
        '
        'dtpNascimento
        '
        Me.dtpNascimento.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNascimento.Enabled = False
        Me.dtpNascimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNascimento.Location = New System.Drawing.Point(139, 340)
        Me.dtpNascimento.Name = "dtpNascimento"
        Me.dtpNascimento.Size = New System.Drawing.Size(103, 21)
        Me.dtpNascimento.TabIndex = 81
        '
        'Clientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.ClientSize = New System.Drawing.Size(1075, 618)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnPgtoPar)
        Me.Controls.Add(Me.btnFicha)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "Clientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clientes"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgvContasR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.dgvCtaPagas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
