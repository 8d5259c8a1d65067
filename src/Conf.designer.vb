<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Conf
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.txtPorta = New System.Windows.Forms.TextBox()
    Me.Label24 = New System.Windows.Forms.Label()
    Me.txtSerSMTP = New System.Windows.Forms.TextBox()
    Me.Label23 = New System.Windows.Forms.Label()
    Me.txtSenhaEmail = New System.Windows.Forms.TextBox()
    Me.Label22 = New System.Windows.Forms.Label()
    Me.txtEmail = New System.Windows.Forms.TextBox()
    Me.Label21 = New System.Windows.Forms.Label()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.txtCofins = New System.Windows.Forms.TextBox()
    Me.Label19 = New System.Windows.Forms.Label()
    Me.txtPis = New System.Windows.Forms.TextBox()
    Me.Label18 = New System.Windows.Forms.Label()
    Me.txtICMS = New System.Windows.Forms.TextBox()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.txtCodVinc = New System.Windows.Forms.TextBox()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.txtCodAtiv = New System.Windows.Forms.TextBox()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.txtIE = New System.Windows.Forms.TextBox()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.txtIPServidor = New System.Windows.Forms.TextBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.txtUnidade = New System.Windows.Forms.TextBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.mskTelefone = New System.Windows.Forms.MaskedTextBox()
    Me.mskCNPJ = New System.Windows.Forms.MaskedTextBox()
    Me.txtEndereco = New System.Windows.Forms.TextBox()
    Me.txtRazao = New System.Windows.Forms.TextBox()
    Me.txtNome = New System.Windows.Forms.TextBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnAlterar = New System.Windows.Forms.Button()
    Me.btnGravar = New System.Windows.Forms.Button()
    Me.btnSair = New System.Windows.Forms.Button()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox1.Controls.Add(Me.txtPorta)
    Me.GroupBox1.Controls.Add(Me.Label24)
    Me.GroupBox1.Controls.Add(Me.txtSerSMTP)
    Me.GroupBox1.Controls.Add(Me.Label23)
    Me.GroupBox1.Controls.Add(Me.txtSenhaEmail)
    Me.GroupBox1.Controls.Add(Me.Label22)
    Me.GroupBox1.Controls.Add(Me.txtEmail)
    Me.GroupBox1.Controls.Add(Me.Label21)
    Me.GroupBox1.Controls.Add(Me.GroupBox2)
    Me.GroupBox1.Controls.Add(Me.txtCodVinc)
    Me.GroupBox1.Controls.Add(Me.Label13)
    Me.GroupBox1.Controls.Add(Me.txtCodAtiv)
    Me.GroupBox1.Controls.Add(Me.Label12)
    Me.GroupBox1.Controls.Add(Me.txtIE)
    Me.GroupBox1.Controls.Add(Me.Label11)
    Me.GroupBox1.Controls.Add(Me.txtIPServidor)
    Me.GroupBox1.Controls.Add(Me.Label7)
    Me.GroupBox1.Controls.Add(Me.txtUnidade)
    Me.GroupBox1.Controls.Add(Me.Label6)
    Me.GroupBox1.Controls.Add(Me.mskTelefone)
    Me.GroupBox1.Controls.Add(Me.mskCNPJ)
    Me.GroupBox1.Controls.Add(Me.txtEndereco)
    Me.GroupBox1.Controls.Add(Me.txtRazao)
    Me.GroupBox1.Controls.Add(Me.txtNome)
    Me.GroupBox1.Controls.Add(Me.Label5)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(469, 366)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Dados do Cliente Utilizador"
    '
    'txtPorta
    '
    Me.txtPorta.Enabled = False
    Me.txtPorta.Location = New System.Drawing.Point(50, 207)
    Me.txtPorta.MaxLength = 20
    Me.txtPorta.Name = "txtPorta"
    Me.txtPorta.Size = New System.Drawing.Size(70, 21)
    Me.txtPorta.TabIndex = 9
    '
    'Label24
    '
    Me.Label24.AutoSize = True
    Me.Label24.Location = New System.Drawing.Point(6, 210)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.Size(37, 13)
    Me.Label24.TabIndex = 45
    Me.Label24.Text = "Porta:"
    '
    'txtSerSMTP
    '
    Me.txtSerSMTP.Enabled = False
    Me.txtSerSMTP.Location = New System.Drawing.Point(312, 269)
    Me.txtSerSMTP.MaxLength = 60
    Me.txtSerSMTP.Name = "txtSerSMTP"
    Me.txtSerSMTP.Size = New System.Drawing.Size(146, 21)
    Me.txtSerSMTP.TabIndex = 13
    '
    'Label23
    '
    Me.Label23.AutoSize = True
    Me.Label23.Location = New System.Drawing.Point(230, 273)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(76, 13)
    Me.Label23.TabIndex = 43
    Me.Label23.Text = "Servidor SMTP"
    '
    'txtSenhaEmail
    '
    Me.txtSenhaEmail.BackColor = System.Drawing.SystemColors.Info
    Me.txtSenhaEmail.Enabled = False
    Me.txtSenhaEmail.Location = New System.Drawing.Point(94, 269)
    Me.txtSenhaEmail.MaxLength = 20
    Me.txtSenhaEmail.Name = "txtSenhaEmail"
    Me.txtSenhaEmail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtSenhaEmail.Size = New System.Drawing.Size(128, 21)
    Me.txtSenhaEmail.TabIndex = 12
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label22.Location = New System.Drawing.Point(8, 272)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(80, 14)
    Me.Label22.TabIndex = 41
    Me.Label22.Text = "Senha Email.:"
    '
    'txtEmail
    '
    Me.txtEmail.BackColor = System.Drawing.SystemColors.Info
    Me.txtEmail.Enabled = False
    Me.txtEmail.Location = New System.Drawing.Point(70, 237)
    Me.txtEmail.MaxLength = 60
    Me.txtEmail.Name = "txtEmail"
    Me.txtEmail.Size = New System.Drawing.Size(388, 21)
    Me.txtEmail.TabIndex = 11
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label21.Location = New System.Drawing.Point(8, 239)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(46, 14)
    Me.Label21.TabIndex = 39
    Me.Label21.Text = "Email..:"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.txtCofins)
    Me.GroupBox2.Controls.Add(Me.Label19)
    Me.GroupBox2.Controls.Add(Me.txtPis)
    Me.GroupBox2.Controls.Add(Me.Label18)
    Me.GroupBox2.Controls.Add(Me.txtICMS)
    Me.GroupBox2.Controls.Add(Me.Label17)
    Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.GroupBox2.Location = New System.Drawing.Point(3, 307)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(463, 56)
    Me.GroupBox2.TabIndex = 22
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Códigos de Tributação"
    '
    'txtCofins
    '
    Me.txtCofins.Enabled = False
    Me.txtCofins.Location = New System.Drawing.Point(341, 26)
    Me.txtCofins.MaxLength = 4
    Me.txtCofins.Name = "txtCofins"
    Me.txtCofins.Size = New System.Drawing.Size(52, 21)
    Me.txtCofins.TabIndex = 25
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(286, 29)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(49, 13)
    Me.Label19.TabIndex = 17
    Me.Label19.Text = "COFINS:"
    '
    'txtPis
    '
    Me.txtPis.Enabled = False
    Me.txtPis.Location = New System.Drawing.Point(189, 26)
    Me.txtPis.MaxLength = 4
    Me.txtPis.Name = "txtPis"
    Me.txtPis.Size = New System.Drawing.Size(52, 21)
    Me.txtPis.TabIndex = 24
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(156, 29)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(27, 13)
    Me.Label18.TabIndex = 15
    Me.Label18.Text = "PIS:"
    '
    'txtICMS
    '
    Me.txtICMS.Enabled = False
    Me.txtICMS.Location = New System.Drawing.Point(68, 26)
    Me.txtICMS.MaxLength = 4
    Me.txtICMS.Name = "txtICMS"
    Me.txtICMS.Size = New System.Drawing.Size(52, 21)
    Me.txtICMS.TabIndex = 23
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(26, 29)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(36, 13)
    Me.Label17.TabIndex = 13
    Me.Label17.Text = "ICMS:"
    '
    'txtCodVinc
    '
    Me.txtCodVinc.BackColor = System.Drawing.Color.PowderBlue
    Me.txtCodVinc.Enabled = False
    Me.txtCodVinc.Location = New System.Drawing.Point(99, 176)
    Me.txtCodVinc.MaxLength = 400
    Me.txtCodVinc.Name = "txtCodVinc"
    Me.txtCodVinc.Size = New System.Drawing.Size(359, 21)
    Me.txtCodVinc.TabIndex = 8
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(6, 179)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(87, 13)
    Me.Label13.TabIndex = 28
    Me.Label13.Text = "Cód. Vinculação:"
    '
    'txtCodAtiv
    '
    Me.txtCodAtiv.BackColor = System.Drawing.Color.PowderBlue
    Me.txtCodAtiv.Enabled = False
    Me.txtCodAtiv.Location = New System.Drawing.Point(279, 146)
    Me.txtCodAtiv.MaxLength = 20
    Me.txtCodAtiv.Name = "txtCodAtiv"
    Me.txtCodAtiv.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtCodAtiv.Size = New System.Drawing.Size(179, 21)
    Me.txtCodAtiv.TabIndex = 7
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(195, 149)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(78, 13)
    Me.Label12.TabIndex = 26
    Me.Label12.Text = "Cód. Ativ SAT:"
    '
    'txtIE
    '
    Me.txtIE.Enabled = False
    Me.txtIE.Location = New System.Drawing.Point(276, 114)
    Me.txtIE.MaxLength = 20
    Me.txtIE.Name = "txtIE"
    Me.txtIE.Size = New System.Drawing.Size(182, 21)
    Me.txtIE.TabIndex = 5
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(213, 117)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(57, 13)
    Me.Label11.TabIndex = 24
    Me.Label11.Text = "Insc. Est.:"
    '
    'txtIPServidor
    '
    Me.txtIPServidor.BackColor = System.Drawing.SystemColors.Info
    Me.txtIPServidor.Enabled = False
    Me.txtIPServidor.Location = New System.Drawing.Point(241, 207)
    Me.txtIPServidor.MaxLength = 20
    Me.txtIPServidor.Name = "txtIPServidor"
    Me.txtIPServidor.Size = New System.Drawing.Size(217, 21)
    Me.txtIPServidor.TabIndex = 10
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.Location = New System.Drawing.Point(165, 209)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(70, 14)
    Me.Label7.TabIndex = 13
    Me.Label7.Text = "IP Servidor:"
    '
    'txtUnidade
    '
    Me.txtUnidade.Enabled = False
    Me.txtUnidade.Location = New System.Drawing.Point(68, 20)
    Me.txtUnidade.MaxLength = 2
    Me.txtUnidade.Name = "txtUnidade"
    Me.txtUnidade.Size = New System.Drawing.Size(52, 21)
    Me.txtUnidade.TabIndex = 0
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(6, 23)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(50, 13)
    Me.Label6.TabIndex = 11
    Me.Label6.Text = "Unidade:"
    '
    'mskTelefone
    '
    Me.mskTelefone.Enabled = False
    Me.mskTelefone.Location = New System.Drawing.Point(68, 146)
    Me.mskTelefone.Mask = "(99) 0000-0000"
    Me.mskTelefone.Name = "mskTelefone"
    Me.mskTelefone.Size = New System.Drawing.Size(105, 21)
    Me.mskTelefone.TabIndex = 6
    '
    'mskCNPJ
    '
    Me.mskCNPJ.Enabled = False
    Me.mskCNPJ.Location = New System.Drawing.Point(50, 114)
    Me.mskCNPJ.Mask = "99,000,000/0000-00"
    Me.mskCNPJ.Name = "mskCNPJ"
    Me.mskCNPJ.Size = New System.Drawing.Size(123, 21)
    Me.mskCNPJ.TabIndex = 4
    '
    'txtEndereco
    '
    Me.txtEndereco.Enabled = False
    Me.txtEndereco.Location = New System.Drawing.Point(68, 81)
    Me.txtEndereco.MaxLength = 60
    Me.txtEndereco.Name = "txtEndereco"
    Me.txtEndereco.Size = New System.Drawing.Size(390, 21)
    Me.txtEndereco.TabIndex = 3
    '
    'txtRazao
    '
    Me.txtRazao.Enabled = False
    Me.txtRazao.Location = New System.Drawing.Point(50, 50)
    Me.txtRazao.MaxLength = 60
    Me.txtRazao.Name = "txtRazao"
    Me.txtRazao.Size = New System.Drawing.Size(408, 21)
    Me.txtRazao.TabIndex = 2
    '
    'txtNome
    '
    Me.txtNome.Enabled = False
    Me.txtNome.Location = New System.Drawing.Point(183, 20)
    Me.txtNome.MaxLength = 60
    Me.txtNome.Name = "txtNome"
    Me.txtNome.Size = New System.Drawing.Size(275, 21)
    Me.txtNome.TabIndex = 1
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(6, 149)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(53, 13)
    Me.Label5.TabIndex = 4
    Me.Label5.Text = "Telefone:"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(6, 117)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(36, 13)
    Me.Label4.TabIndex = 3
    Me.Label4.Text = "CNPJ:"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(6, 84)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(56, 13)
    Me.Label3.TabIndex = 2
    Me.Label3.Text = "Endereço:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(6, 53)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(41, 13)
    Me.Label2.TabIndex = 1
    Me.Label2.Text = "Razão:"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(137, 23)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(38, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Nome:"
    '
    'btnAlterar
    '
    Me.btnAlterar.BackColor = System.Drawing.Color.Transparent
    Me.btnAlterar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnAlterar.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAlterar.ForeColor = System.Drawing.Color.Black
    Me.btnAlterar.Image = My.Resources.Resources.page_edit
    Me.btnAlterar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnAlterar.Location = New System.Drawing.Point(166, 388)
    Me.btnAlterar.Name = "btnAlterar"
    Me.btnAlterar.Size = New System.Drawing.Size(85, 40)
    Me.btnAlterar.TabIndex = 56
    Me.btnAlterar.Text = "&Alterar"
    Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnAlterar.UseVisualStyleBackColor = False
    '
    'btnGravar
    '
    Me.btnGravar.BackColor = System.Drawing.Color.Transparent
    Me.btnGravar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnGravar.Enabled = False
    Me.btnGravar.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnGravar.ForeColor = System.Drawing.Color.Black
    Me.btnGravar.Image = My.Resources.Resources.disk_multiple
    Me.btnGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnGravar.Location = New System.Drawing.Point(257, 388)
    Me.btnGravar.Name = "btnGravar"
    Me.btnGravar.Size = New System.Drawing.Size(85, 40)
    Me.btnGravar.TabIndex = 62
    Me.btnGravar.Text = "&Gravar"
    Me.btnGravar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnGravar.UseVisualStyleBackColor = False
    '
    'btnSair
    '
    Me.btnSair.BackColor = System.Drawing.Color.Transparent
    Me.btnSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnSair.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSair.ForeColor = System.Drawing.Color.Black
    Me.btnSair.Image = My.Resources.Resources.door_out
    Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnSair.Location = New System.Drawing.Point(396, 388)
    Me.btnSair.Name = "btnSair"
    Me.btnSair.Size = New System.Drawing.Size(85, 40)
    Me.btnSair.TabIndex = 61
    Me.btnSair.Text = "&Sair"
    Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnSair.UseVisualStyleBackColor = False
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = My.Resources.Resources.MelvoVik
    Me.PictureBox1.Location = New System.Drawing.Point(12, 388)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(148, 40)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 63
    Me.PictureBox1.TabStop = False
    '
    'Conf
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Silver
    Me.BackgroundImage = My.Resources.Resources.rain_icon
    Me.ClientSize = New System.Drawing.Size(497, 449)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.btnGravar)
    Me.Controls.Add(Me.btnSair)
    Me.Controls.Add(Me.btnAlterar)
    Me.Controls.Add(Me.GroupBox1)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "Conf"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Registro do Sistema"
    Me.GroupBox1.ResumeLayout(false)
    Me.GroupBox1.PerformLayout
    Me.GroupBox2.ResumeLayout(false)
    Me.GroupBox2.PerformLayout
    CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
    Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mskTelefone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCNPJ As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents txtRazao As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAlterar As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents btnGravar As System.Windows.Forms.Button
    Friend WithEvents txtUnidade As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIPServidor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtIE As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCodVinc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCodAtiv As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCofins As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPis As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtICMS As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPorta As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtSerSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtSenhaEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
