Partial Class Pedido
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pedido))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDtRegPed = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPago = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtValPago = New System.Windows.Forms.TextBox()
        Me.cmbForma = New System.Windows.Forms.ComboBox()
        Me.dgvPgto = New System.Windows.Forms.DataGridView()
        Me.lblTotalNota = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtProduto = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFator2 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFator1 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtQtd = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.lblValUni = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvItens = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvEntrega = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtContrato = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtEvento = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbCPF = New System.Windows.Forms.ComboBox()
        Me.btnCEP = New System.Windows.Forms.Button()
        Me.btnCred = New System.Windows.Forms.Button()
        Me.lblCredito = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dtpDatEntrega = New System.Windows.Forms.DateTimePicker()
        Me.txtObs = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.mskCPF = New System.Windows.Forms.MaskedTextBox()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.mskTelefone = New System.Windows.Forms.MaskedTextBox()
        Me.mskCEP = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBairro = New System.Windows.Forms.TextBox()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtPedido = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DtpData = New System.Windows.Forms.DateTimePicker()
        Me.lblAtende = New System.Windows.Forms.Label()
        Me.txtQtdItem = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.dtpDatProg = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPedEntre = New System.Windows.Forms.Label()
        Me.lblStatPed = New System.Windows.Forms.Label()
        Me.txtNumAlt = New System.Windows.Forms.TextBox()
        Me.btnAguardaItem = New System.Windows.Forms.Button()
        Me.btnAjuste = New System.Windows.Forms.Button()
        Me.btnAtualiza = New System.Windows.Forms.Button()
        Me.btnProgItem = New System.Windows.Forms.Button()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnRetira = New System.Windows.Forms.Button()
        Me.btnDesconto = New System.Windows.Forms.Button()
        Me.btnAlterar = New System.Windows.Forms.Button()
        Me.btnPgto = New System.Windows.Forms.Button()
        Me.btnImpPEnt = New System.Windows.Forms.Button()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.btnEnviaPed = New System.Windows.Forms.Button()
        Me.txtValPro = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.picFotPro = New System.Windows.Forms.PictureBox()
        Me.cmbCondicao = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvPgto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvEntrega, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.picFotPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblDtRegPed)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblPago)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtValPago)
        Me.GroupBox1.Controls.Add(Me.cmbForma)
        Me.GroupBox1.Controls.Add(Me.dgvPgto)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 467)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(465, 173)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Forma de Pgto:"
        '
        'lblDtRegPed
        '
        Me.lblDtRegPed.AutoSize = True
        Me.lblDtRegPed.BackColor = System.Drawing.Color.Transparent
        Me.lblDtRegPed.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtRegPed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtRegPed.Location = New System.Drawing.Point(279, 152)
        Me.lblDtRegPed.Name = "lblDtRegPed"
        Me.lblDtRegPed.Size = New System.Drawing.Size(20, 16)
        Me.lblDtRegPed.TabIndex = 45
        Me.lblDtRegPed.Text = "..."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(212, 152)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 16)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "DT Reg.:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 18)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Valor:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(94, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 18)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 18)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Troco:"
        '
        'lblPago
        '
        Me.lblPago.AutoSize = True
        Me.lblPago.BackColor = System.Drawing.Color.Transparent
        Me.lblPago.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPago.ForeColor = System.Drawing.Color.Blue
        Me.lblPago.Location = New System.Drawing.Point(93, 113)
        Me.lblPago.Name = "lblPago"
        Me.lblPago.Size = New System.Drawing.Size(19, 18)
        Me.lblPago.TabIndex = 40
        Me.lblPago.Text = "$"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 18)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Valor Pago:"
        '
        'txtValPago
        '
        Me.txtValPago.Enabled = False
        Me.txtValPago.Location = New System.Drawing.Point(98, 66)
        Me.txtValPago.Name = "txtValPago"
        Me.txtValPago.Size = New System.Drawing.Size(100, 23)
        Me.txtValPago.TabIndex = 2
        Me.txtValPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbForma
        '
        Me.cmbForma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForma.Enabled = False
        Me.cmbForma.FormattingEnabled = True
        Me.cmbForma.Location = New System.Drawing.Point(7, 32)
        Me.cmbForma.Name = "cmbForma"
        Me.cmbForma.Size = New System.Drawing.Size(202, 23)
        Me.cmbForma.TabIndex = 1
        '
        'dgvPgto
        '
        Me.dgvPgto.AllowUserToAddRows = False
        Me.dgvPgto.AllowUserToDeleteRows = False
        Me.dgvPgto.BackgroundColor = System.Drawing.SystemColors.ActiveBorder
        Me.dgvPgto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPgto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPgto.ColumnHeadersVisible = False
        Me.dgvPgto.Enabled = False
        Me.dgvPgto.Location = New System.Drawing.Point(215, 22)
        Me.dgvPgto.Name = "dgvPgto"
        Me.dgvPgto.ReadOnly = True
        Me.dgvPgto.RowHeadersVisible = False
        Me.dgvPgto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPgto.Size = New System.Drawing.Size(240, 119)
        Me.dgvPgto.TabIndex = 0
        '
        'lblTotalNota
        '
        Me.lblTotalNota.AutoSize = True
        Me.lblTotalNota.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalNota.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalNota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalNota.Location = New System.Drawing.Point(127, 442)
        Me.lblTotalNota.Name = "lblTotalNota"
        Me.lblTotalNota.Size = New System.Drawing.Size(24, 23)
        Me.lblTotalNota.TabIndex = 38
        Me.lblTotalNota.Text = "$"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 423)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 15)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Total:"
        '
        'PrintDocument1
        '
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
        'PageSetupDialog1
        '
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(195, 421)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 18)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "$"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(151, 423)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 15)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "Desc.:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(48, 420)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(19, 19)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "$"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(6, 447)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 17)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "(Total + Desconto):"
        '
        'txtProduto
        '
        Me.txtProduto.BackColor = System.Drawing.Color.LightCyan
        Me.txtProduto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtProduto.Enabled = False
        Me.txtProduto.Location = New System.Drawing.Point(482, 414)
        Me.txtProduto.MaxLength = 60
        Me.txtProduto.Name = "txtProduto"
        Me.txtProduto.Size = New System.Drawing.Size(248, 20)
        Me.txtProduto.TabIndex = 13
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(482, 395)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 15)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "Produto"
        '
        'txtFator2
        '
        Me.txtFator2.BackColor = System.Drawing.Color.LightCyan
        Me.txtFator2.Location = New System.Drawing.Point(791, 414)
        Me.txtFator2.MaxLength = 60
        Me.txtFator2.Name = "txtFator2"
        Me.txtFator2.Size = New System.Drawing.Size(49, 20)
        Me.txtFator2.TabIndex = 15
        Me.txtFator2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFator2.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(792, 395)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 13)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "Fator 2"
        Me.Label24.Visible = False
        '
        'txtFator1
        '
        Me.txtFator1.BackColor = System.Drawing.Color.LightCyan
        Me.txtFator1.Location = New System.Drawing.Point(736, 414)
        Me.txtFator1.MaxLength = 60
        Me.txtFator1.Name = "txtFator1"
        Me.txtFator1.Size = New System.Drawing.Size(49, 20)
        Me.txtFator1.TabIndex = 14
        Me.txtFator1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFator1.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(736, 395)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 15)
        Me.Label25.TabIndex = 65
        Me.Label25.Text = "Fator 1"
        Me.Label25.Visible = False
        '
        'txtQtd
        '
        Me.txtQtd.BackColor = System.Drawing.Color.LightCyan
        Me.txtQtd.Enabled = False
        Me.txtQtd.Location = New System.Drawing.Point(855, 414)
        Me.txtQtd.MaxLength = 60
        Me.txtQtd.Name = "txtQtd"
        Me.txtQtd.Size = New System.Drawing.Size(49, 20)
        Me.txtQtd.TabIndex = 16
        Me.txtQtd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(865, 395)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 15)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Qtd.:"
        '
        'txtObservacao
        '
        Me.txtObservacao.BackColor = System.Drawing.Color.LightCyan
        Me.txtObservacao.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObservacao.Enabled = False
        Me.txtObservacao.Location = New System.Drawing.Point(554, 455)
        Me.txtObservacao.MaxLength = 40
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(299, 20)
        Me.txtObservacao.TabIndex = 18
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(554, 437)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 15)
        Me.Label27.TabIndex = 68
        Me.Label27.Text = "Observação:"
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.Location = New System.Drawing.Point(480, 510)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(515, 130)
        Me.dgv.TabIndex = 69
        '
        'txtCodigo
        '
        Me.txtCodigo.BackColor = System.Drawing.Color.LightCyan
        Me.txtCodigo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCodigo.Enabled = False
        Me.txtCodigo.Location = New System.Drawing.Point(482, 455)
        Me.txtCodigo.MaxLength = 40
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(66, 20)
        Me.txtCodigo.TabIndex = 71
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(482, 437)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(42, 15)
        Me.Label28.TabIndex = 72
        Me.Label28.Text = "Codigo"
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.BackColor = System.Drawing.Color.Transparent
        Me.lblDescricao.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.Black
        Me.lblDescricao.Location = New System.Drawing.Point(480, 486)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(125, 17)
        Me.lblDescricao.TabIndex = 73
        Me.lblDescricao.Text = "Descrição do Produto"
        '
        'lblValUni
        '
        Me.lblValUni.AutoSize = True
        Me.lblValUni.BackColor = System.Drawing.Color.Transparent
        Me.lblValUni.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValUni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValUni.Location = New System.Drawing.Point(911, 486)
        Me.lblValUni.Name = "lblValUni"
        Me.lblValUni.Size = New System.Drawing.Size(19, 18)
        Me.lblValUni.TabIndex = 74
        Me.lblValUni.Text = "$"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(115, 185)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(648, 207)
        Me.TabControl1.TabIndex = 86
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Silver
        Me.TabPage1.Controls.Add(Me.dgvItens)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(640, 179)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Itens"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvItens
        '
        Me.dgvItens.AllowUserToAddRows = False
        Me.dgvItens.AllowUserToDeleteRows = False
        Me.dgvItens.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvItens.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItens.Location = New System.Drawing.Point(3, 3)
        Me.dgvItens.Name = "dgvItens"
        Me.dgvItens.ReadOnly = True
        Me.dgvItens.RowHeadersVisible = False
        Me.dgvItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItens.Size = New System.Drawing.Size(634, 173)
        Me.dgvItens.TabIndex = 21
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Silver
        Me.TabPage2.Controls.Add(Me.dgvEntrega)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(640, 179)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Retirados/Entregues"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvEntrega
        '
        Me.dgvEntrega.AllowUserToAddRows = False
        Me.dgvEntrega.AllowUserToDeleteRows = False
        Me.dgvEntrega.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvEntrega.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvEntrega.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEntrega.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvEntrega.Location = New System.Drawing.Point(3, 3)
        Me.dgvEntrega.Name = "dgvEntrega"
        Me.dgvEntrega.ReadOnly = True
        Me.dgvEntrega.RowHeadersVisible = False
        Me.dgvEntrega.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEntrega.Size = New System.Drawing.Size(634, 173)
        Me.dgvEntrega.TabIndex = 22
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.cmbCondicao)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.txtContrato)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.txtEvento)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.cmbCPF)
        Me.Panel1.Controls.Add(Me.btnCEP)
        Me.Panel1.Controls.Add(Me.btnCred)
        Me.Panel1.Controls.Add(Me.lblCredito)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.dtpDatEntrega)
        Me.Panel1.Controls.Add(Me.txtObs)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.mskCPF)
        Me.Panel1.Controls.Add(Me.lblEstatus)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.mskTelefone)
        Me.Panel1.Controls.Add(Me.mskCEP)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtCidade)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtBairro)
        Me.Panel1.Controls.Add(Me.txtEndereco)
        Me.Panel1.Controls.Add(Me.txtNome)
        Me.Panel1.Controls.Add(Me.txtPedido)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DtpData)
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(9, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(753, 162)
        Me.Panel1.TabIndex = 18
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(4, 133)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 17)
        Me.Label30.TabIndex = 85
        Me.Label30.Text = "DT Registro:"
        '
        'txtContrato
        '
        Me.txtContrato.BackColor = System.Drawing.Color.White
        Me.txtContrato.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContrato.Location = New System.Drawing.Point(282, 6)
        Me.txtContrato.MaxLength = 10
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.Size = New System.Drawing.Size(101, 21)
        Me.txtContrato.TabIndex = 84
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(209, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(75, 17)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "N Contrato:"
        '
        'txtEvento
        '
        Me.txtEvento.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.txtEvento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEvento.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvento.Location = New System.Drawing.Point(441, 5)
        Me.txtEvento.MaxLength = 60
        Me.txtEvento.Name = "txtEvento"
        Me.txtEvento.Size = New System.Drawing.Size(305, 23)
        Me.txtEvento.TabIndex = 81
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(383, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 17)
        Me.Label22.TabIndex = 82
        Me.Label22.Text = "Evento.."
        '
        'cmbCPF
        '
        Me.cmbCPF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCPF.Enabled = False
        Me.cmbCPF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbCPF.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCPF.FormattingEnabled = True
        Me.cmbCPF.Items.AddRange(New Object() {"CPF", "CNPJ"})
        Me.cmbCPF.Location = New System.Drawing.Point(579, 36)
        Me.cmbCPF.Name = "cmbCPF"
        Me.cmbCPF.Size = New System.Drawing.Size(62, 23)
        Me.cmbCPF.TabIndex = 80
        '
        'btnCEP
        '
        Me.btnCEP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCEP.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCEP.ForeColor = System.Drawing.Color.LightSalmon
        Me.btnCEP.Image = My.Resources.Resources.map_magnify
        Me.btnCEP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCEP.Location = New System.Drawing.Point(343, 94)
        Me.btnCEP.Name = "btnCEP"
        Me.btnCEP.Size = New System.Drawing.Size(26, 30)
        Me.btnCEP.TabIndex = 79
        Me.btnCEP.Tag = "Utiliza Saldo do Cliente para Pgto"
        Me.btnCEP.UseVisualStyleBackColor = True
        '
        'btnCred
        '
        Me.btnCred.BackColor = System.Drawing.Color.Silver
        Me.btnCred.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCred.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCred.ForeColor = System.Drawing.Color.LightSalmon
        Me.btnCred.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCred.Location = New System.Drawing.Point(723, 63)
        Me.btnCred.Name = "btnCred"
        Me.btnCred.Size = New System.Drawing.Size(24, 30)
        Me.btnCred.TabIndex = 78
        Me.btnCred.Tag = "Utiliza Saldo do Cliente para Pgto"
        Me.btnCred.UseVisualStyleBackColor = False
        '
        'lblCredito
        '
        Me.lblCredito.AutoSize = True
        Me.lblCredito.BackColor = System.Drawing.Color.Transparent
        Me.lblCredito.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredito.ForeColor = System.Drawing.Color.Maroon
        Me.lblCredito.Location = New System.Drawing.Point(664, 69)
        Me.lblCredito.Name = "lblCredito"
        Me.lblCredito.Size = New System.Drawing.Size(35, 14)
        Me.lblCredito.TabIndex = 77
        Me.lblCredito.Text = "0.00"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(614, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 16)
        Me.Label19.TabIndex = 76
        Me.Label19.Text = "Saldo:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(419, 133)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 17)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "Dt. do Evento:"
        '
        'dtpDatEntrega
        '
        Me.dtpDatEntrega.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDatEntrega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatEntrega.Location = New System.Drawing.Point(513, 128)
        Me.dtpDatEntrega.Name = "dtpDatEntrega"
        Me.dtpDatEntrega.Size = New System.Drawing.Size(103, 23)
        Me.dtpDatEntrega.TabIndex = 71
        '
        'txtObs
        '
        Me.txtObs.BackColor = System.Drawing.Color.White
        Me.txtObs.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObs.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObs.Location = New System.Drawing.Point(430, 99)
        Me.txtObs.MaxLength = 60
        Me.txtObs.Name = "txtObs"
        Me.txtObs.Size = New System.Drawing.Size(317, 23)
        Me.txtObs.TabIndex = 12
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(398, 101)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(34, 17)
        Me.Label38.TabIndex = 67
        Me.Label38.Text = "Obs:"
        '
        'mskCPF
        '
        Me.mskCPF.BackColor = System.Drawing.Color.White
        Me.mskCPF.Enabled = False
        Me.mskCPF.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCPF.Location = New System.Drawing.Point(647, 37)
        Me.mskCPF.Name = "mskCPF"
        Me.mskCPF.Size = New System.Drawing.Size(100, 23)
        Me.mskCPF.TabIndex = 3
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEstatus.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstatus.Location = New System.Drawing.Point(212, 133)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(19, 18)
        Me.lblEstatus.TabIndex = 51
        Me.lblEstatus.Text = "*"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Maroon
        Me.Label18.Location = New System.Drawing.Point(118, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 23)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Label18"
        Me.Label18.Visible = False
        '
        'mskTelefone
        '
        Me.mskTelefone.BackColor = System.Drawing.Color.White
        Me.mskTelefone.Enabled = False
        Me.mskTelefone.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskTelefone.Location = New System.Drawing.Point(464, 37)
        Me.mskTelefone.Name = "mskTelefone"
        Me.mskTelefone.Size = New System.Drawing.Size(100, 23)
        Me.mskTelefone.TabIndex = 2
        '
        'mskCEP
        '
        Me.mskCEP.BackColor = System.Drawing.Color.White
        Me.mskCEP.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCEP.Location = New System.Drawing.Point(262, 96)
        Me.mskCEP.Mask = "00000-999"
        Me.mskCEP.Name = "mskCEP"
        Me.mskCEP.Size = New System.Drawing.Size(75, 23)
        Me.mskCEP.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(233, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 17)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "CEP:"
        '
        'txtCidade
        '
        Me.txtCidade.BackColor = System.Drawing.Color.White
        Me.txtCidade.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCidade.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCidade.Location = New System.Drawing.Point(61, 96)
        Me.txtCidade.MaxLength = 25
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Size = New System.Drawing.Size(167, 23)
        Me.txtCidade.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 17)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Cidade:"
        '
        'txtBairro
        '
        Me.txtBairro.BackColor = System.Drawing.Color.White
        Me.txtBairro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBairro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBairro.Location = New System.Drawing.Point(441, 66)
        Me.txtBairro.MaxLength = 25
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Size = New System.Drawing.Size(167, 21)
        Me.txtBairro.TabIndex = 5
        '
        'txtEndereco
        '
        Me.txtEndereco.BackColor = System.Drawing.Color.White
        Me.txtEndereco.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEndereco.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndereco.Location = New System.Drawing.Point(61, 69)
        Me.txtEndereco.MaxLength = 60
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(322, 21)
        Me.txtEndereco.TabIndex = 4
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.White
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Enabled = False
        Me.txtNome.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(61, 37)
        Me.txtNome.MaxLength = 40
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(322, 23)
        Me.txtNome.TabIndex = 1
        '
        'txtPedido
        '
        Me.txtPedido.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtPedido.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido.Location = New System.Drawing.Point(61, 8)
        Me.txtPedido.MaxLength = 10
        Me.txtPedido.Name = "txtPedido"
        Me.txtPedido.Size = New System.Drawing.Size(51, 23)
        Me.txtPedido.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(395, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 17)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Bairro:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(398, 38)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 17)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Telefone:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(4, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 17)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Endereço:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(4, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 17)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Cliente:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 17)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Seq.:"
        '
        'DtpData
        '
        Me.DtpData.Enabled = False
        Me.DtpData.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpData.Location = New System.Drawing.Point(90, 128)
        Me.DtpData.Name = "DtpData"
        Me.DtpData.Size = New System.Drawing.Size(115, 23)
        Me.DtpData.TabIndex = 35
        '
        'lblAtende
        '
        Me.lblAtende.AutoSize = True
        Me.lblAtende.BackColor = System.Drawing.Color.Transparent
        Me.lblAtende.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtende.ForeColor = System.Drawing.Color.Crimson
        Me.lblAtende.Location = New System.Drawing.Point(6, 398)
        Me.lblAtende.Name = "lblAtende"
        Me.lblAtende.Size = New System.Drawing.Size(69, 13)
        Me.lblAtende.TabIndex = 74
        Me.lblAtende.Text = "Atendido:"
        '
        'txtQtdItem
        '
        Me.txtQtdItem.BackColor = System.Drawing.Color.MistyRose
        Me.txtQtdItem.Location = New System.Drawing.Point(911, 308)
        Me.txtQtdItem.MaxLength = 10
        Me.txtQtdItem.Name = "txtQtdItem"
        Me.txtQtdItem.Size = New System.Drawing.Size(65, 20)
        Me.txtQtdItem.TabIndex = 91
        Me.txtQtdItem.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(875, 310)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(30, 15)
        Me.Label39.TabIndex = 92
        Me.Label39.Text = "Qtd:"
        Me.Label39.Visible = False
        '
        'dtpDatProg
        '
        Me.dtpDatProg.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDatProg.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatProg.Location = New System.Drawing.Point(769, 306)
        Me.dtpDatProg.Name = "dtpDatProg"
        Me.dtpDatProg.Size = New System.Drawing.Size(94, 23)
        Me.dtpDatProg.TabIndex = 93
        Me.dtpDatProg.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(769, 341)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 14)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "Total de Ped. p/Data:"
        '
        'lblPedEntre
        '
        Me.lblPedEntre.AutoSize = True
        Me.lblPedEntre.BackColor = System.Drawing.Color.Transparent
        Me.lblPedEntre.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPedEntre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPedEntre.Location = New System.Drawing.Point(924, 336)
        Me.lblPedEntre.Name = "lblPedEntre"
        Me.lblPedEntre.Size = New System.Drawing.Size(17, 19)
        Me.lblPedEntre.TabIndex = 95
        Me.lblPedEntre.Text = "0"
        '
        'lblStatPed
        '
        Me.lblStatPed.AutoSize = True
        Me.lblStatPed.BackColor = System.Drawing.Color.Transparent
        Me.lblStatPed.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatPed.ForeColor = System.Drawing.Color.Red
        Me.lblStatPed.Location = New System.Drawing.Point(306, 448)
        Me.lblStatPed.Name = "lblStatPed"
        Me.lblStatPed.Size = New System.Drawing.Size(55, 13)
        Me.lblStatPed.TabIndex = 96
        Me.lblStatPed.Text = "............"
        '
        'txtNumAlt
        '
        Me.txtNumAlt.BackColor = System.Drawing.Color.LightYellow
        Me.txtNumAlt.Location = New System.Drawing.Point(772, 365)
        Me.txtNumAlt.MaxLength = 10
        Me.txtNumAlt.Name = "txtNumAlt"
        Me.txtNumAlt.Size = New System.Drawing.Size(65, 20)
        Me.txtNumAlt.TabIndex = 97
        Me.txtNumAlt.Visible = False
        '
        'btnAguardaItem
        '
        Me.btnAguardaItem.BackColor = System.Drawing.Color.Transparent
        Me.btnAguardaItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAguardaItem.ForeColor = System.Drawing.Color.Black
        Me.btnAguardaItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAguardaItem.Location = New System.Drawing.Point(885, 133)
        Me.btnAguardaItem.Name = "btnAguardaItem"
        Me.btnAguardaItem.Size = New System.Drawing.Size(105, 40)
        Me.btnAguardaItem.TabIndex = 51
        Me.btnAguardaItem.Tag = "Coloca o item em Status de Espera"
        Me.btnAguardaItem.Text = "Aguardar"
        Me.btnAguardaItem.UseVisualStyleBackColor = True
        '
        'btnAjuste
        '
        Me.btnAjuste.BackColor = System.Drawing.Color.Transparent
        Me.btnAjuste.Enabled = False
        Me.btnAjuste.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAjuste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAjuste.Image = My.Resources.Resources.wand
        Me.btnAjuste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAjuste.Location = New System.Drawing.Point(885, 219)
        Me.btnAjuste.Name = "btnAjuste"
        Me.btnAjuste.Size = New System.Drawing.Size(105, 40)
        Me.btnAjuste.TabIndex = 53
        Me.btnAjuste.Tag = "Programação de Todos os Itens Disponiveis"
        Me.btnAjuste.Text = "Prog TOTAL"
        Me.btnAjuste.UseVisualStyleBackColor = True
        '
        'btnAtualiza
        '
        Me.btnAtualiza.BackColor = System.Drawing.Color.Transparent
        Me.btnAtualiza.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAtualiza.ForeColor = System.Drawing.Color.Black
        Me.btnAtualiza.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAtualiza.Location = New System.Drawing.Point(772, 176)
        Me.btnAtualiza.Name = "btnAtualiza"
        Me.btnAtualiza.Size = New System.Drawing.Size(105, 40)
        Me.btnAtualiza.TabIndex = 45
        Me.btnAtualiza.Tag = "Atualização dos Dados"
        Me.btnAtualiza.Text = "Atualizar Dados"
        Me.btnAtualiza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAtualiza.UseVisualStyleBackColor = True
        '
        'btnProgItem
        '
        Me.btnProgItem.BackColor = System.Drawing.Color.Transparent
        Me.btnProgItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnProgItem.Enabled = False
        Me.btnProgItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProgItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProgItem.Image = My.Resources.Resources.wand
        Me.btnProgItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProgItem.Location = New System.Drawing.Point(772, 219)
        Me.btnProgItem.Name = "btnProgItem"
        Me.btnProgItem.Size = New System.Drawing.Size(105, 40)
        Me.btnProgItem.TabIndex = 46
        Me.btnProgItem.Tag = "Programação Parcial"
        Me.btnProgItem.Text = "Prg Parcial"
        Me.btnProgItem.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.ForeColor = System.Drawing.Color.Black
        Me.btnCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalc.Location = New System.Drawing.Point(885, 176)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(105, 40)
        Me.btnCalc.TabIndex = 52
        Me.btnCalc.Tag = "Calculadora do Sistema"
        Me.btnCalc.Text = "Calculadora"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnRetira
        '
        Me.btnRetira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRetira.ForeColor = System.Drawing.Color.Black
        Me.btnRetira.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRetira.Location = New System.Drawing.Point(885, 91)
        Me.btnRetira.Name = "btnRetira"
        Me.btnRetira.Size = New System.Drawing.Size(105, 40)
        Me.btnRetira.TabIndex = 50
        Me.btnRetira.Tag = "Retira Parcial de Itens"
        Me.btnRetira.Text = "&Retira Parcial"
        Me.btnRetira.UseVisualStyleBackColor = True
        Me.btnRetira.Visible = False
        '
        'btnDesconto
        '
        Me.btnDesconto.Enabled = False
        Me.btnDesconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesconto.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnDesconto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDesconto.Location = New System.Drawing.Point(772, 261)
        Me.btnDesconto.Name = "btnDesconto"
        Me.btnDesconto.Size = New System.Drawing.Size(105, 40)
        Me.btnDesconto.TabIndex = 47
        Me.btnDesconto.Tag = "Desconto sobre o Pedido"
        Me.btnDesconto.Text = "$ Desc S/Evento"
        Me.btnDesconto.UseVisualStyleBackColor = True
        '
        'btnAlterar
        '
        Me.btnAlterar.Enabled = False
        Me.btnAlterar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAlterar.Location = New System.Drawing.Point(772, 133)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.Size = New System.Drawing.Size(105, 40)
        Me.btnAlterar.TabIndex = 44
        Me.btnAlterar.Tag = "Alt. de Desconto sobre o Item"
        Me.btnAlterar.Text = "&Alt. Desc Item"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAlterar.UseVisualStyleBackColor = True
        '
        'btnPgto
        '
        Me.btnPgto.Enabled = False
        Me.btnPgto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPgto.Image = My.Resources.Resources.cross
        Me.btnPgto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPgto.Location = New System.Drawing.Point(885, 48)
        Me.btnPgto.Name = "btnPgto"
        Me.btnPgto.Size = New System.Drawing.Size(105, 40)
        Me.btnPgto.TabIndex = 49
        Me.btnPgto.Tag = "Cancela Pagamentos Efetuados"
        Me.btnPgto.Text = "Cancelar &Pgto"
        Me.btnPgto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPgto.UseVisualStyleBackColor = True
        '
        'btnImpPEnt
        '
        Me.btnImpPEnt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnImpPEnt.Enabled = False
        Me.btnImpPEnt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpPEnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImpPEnt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImpPEnt.Location = New System.Drawing.Point(772, 91)
        Me.btnImpPEnt.Name = "btnImpPEnt"
        Me.btnImpPEnt.Size = New System.Drawing.Size(105, 40)
        Me.btnImpPEnt.TabIndex = 43
        Me.btnImpPEnt.Tag = "Impressão do Evento"
        Me.btnImpPEnt.Text = "&Imprimir Evento"
        Me.btnImpPEnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImpPEnt.UseVisualStyleBackColor = True
        '
        'btnFechar
        '
        Me.btnFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnFechar.Enabled = False
        Me.btnFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnFechar.Image = My.Resources.Resources.tick
        Me.btnFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFechar.Location = New System.Drawing.Point(772, 5)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(105, 40)
        Me.btnFechar.TabIndex = 41
        Me.btnFechar.Tag = "Inicia o Fechamento do Pedido"
        Me.btnFechar.Text = "&Fechar Evento"
        Me.btnFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFechar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Enabled = False
        Me.btnCancelar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(884, 6)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(105, 40)
        Me.btnCancelar.TabIndex = 48
        Me.btnCancelar.Tag = "Cancela o Pedido"
        Me.btnCancelar.Text = "&Cancelar evento"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.Enabled = False
        Me.btnExcluir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = My.Resources.Resources.cross
        Me.btnExcluir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcluir.Location = New System.Drawing.Point(772, 48)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(105, 40)
        Me.btnExcluir.TabIndex = 42
        Me.btnExcluir.Tag = "Exclui Item Selecionado"
        Me.btnExcluir.Text = "&Excluir Item"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'btnSair
        '
        Me.btnSair.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.ForeColor = System.Drawing.Color.Blue
        Me.btnSair.Image = My.Resources.Resources.door_out
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(885, 261)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(105, 40)
        Me.btnSair.TabIndex = 54
        Me.btnSair.Tag = "Sai do Pedido"
        Me.btnSair.Text = "&Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'btnEnviaPed
        '
        Me.btnEnviaPed.BackgroundImage = My.Resources.Resources.Network_2_icon
        Me.btnEnviaPed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEnviaPed.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviaPed.ForeColor = System.Drawing.Color.Blue
        Me.btnEnviaPed.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnviaPed.Location = New System.Drawing.Point(404, 398)
        Me.btnEnviaPed.Name = "btnEnviaPed"
        Me.btnEnviaPed.Size = New System.Drawing.Size(67, 45)
        Me.btnEnviaPed.TabIndex = 99
        Me.btnEnviaPed.Tag = "Mapa"
        Me.btnEnviaPed.Text = "Enviar p/Email"
        Me.btnEnviaPed.UseVisualStyleBackColor = True
        '
        'txtValPro
        '
        Me.txtValPro.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtValPro.Enabled = False
        Me.txtValPro.Location = New System.Drawing.Point(920, 414)
        Me.txtValPro.MaxLength = 60
        Me.txtValPro.Name = "txtValPro"
        Me.txtValPro.Size = New System.Drawing.Size(72, 20)
        Me.txtValPro.TabIndex = 17
        Me.txtValPro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(923, 393)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 16)
        Me.Label31.TabIndex = 101
        Me.Label31.Text = "Valor"
        '
        'picFotPro
        '
        Me.picFotPro.Location = New System.Drawing.Point(9, 242)
        Me.picFotPro.Name = "picFotPro"
        Me.picFotPro.Size = New System.Drawing.Size(100, 120)
        Me.picFotPro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFotPro.TabIndex = 102
        Me.picFotPro.TabStop = False
        '
        'cmbCondicao
        '
        Me.cmbCondicao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondicao.Enabled = False
        Me.cmbCondicao.FormattingEnabled = True
        Me.cmbCondicao.Items.AddRange(New Object() {"A Vista", "30 Dias", "30/60", "30/60/90"})
        Me.cmbCondicao.Location = New System.Drawing.Point(622, 129)
        Me.cmbCondicao.Name = "cmbCondicao"
        Me.cmbCondicao.Size = New System.Drawing.Size(124, 21)
        Me.cmbCondicao.TabIndex = 86
        '
        'Pedido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(1007, 649)
        Me.Controls.Add(Me.picFotPro)
        Me.Controls.Add(Me.txtValPro)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.btnEnviaPed)
        Me.Controls.Add(Me.txtNumAlt)
        Me.Controls.Add(Me.lblAtende)
        Me.Controls.Add(Me.lblStatPed)
        Me.Controls.Add(Me.lblPedEntre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDatProg)
        Me.Controls.Add(Me.btnAguardaItem)
        Me.Controls.Add(Me.btnAjuste)
        Me.Controls.Add(Me.txtQtdItem)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.btnAtualiza)
        Me.Controls.Add(Me.btnProgItem)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnRetira)
        Me.Controls.Add(Me.btnDesconto)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.lblValUni)
        Me.Controls.Add(Me.lblDescricao)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtFator2)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtFator1)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtQtd)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtProduto)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.btnPgto)
        Me.Controls.Add(Me.btnImpPEnt)
        Me.Controls.Add(Me.btnFechar)
        Me.Controls.Add(Me.lblTotalNota)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Pedido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pedido"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvPgto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvEntrega, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picFotPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
