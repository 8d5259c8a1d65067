<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormaPgto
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
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtForma = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbEstatus = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbGerCred = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDia1 = New System.Windows.Forms.TextBox()
        Me.txtDia2 = New System.Windows.Forms.TextBox()
        Me.txtDia3 = New System.Windows.Forms.TextBox()
        Me.txtDia4 = New System.Windows.Forms.TextBox()
        Me.txtDia5 = New System.Windows.Forms.TextBox()
        Me.txtDia6 = New System.Windows.Forms.TextBox()
        Me.txtDia7 = New System.Windows.Forms.TextBox()
        Me.txtDia8 = New System.Windows.Forms.TextBox()
        Me.txtDia9 = New System.Windows.Forms.TextBox()
        Me.txtDia10 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTaxa = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDisporc = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDesconto = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBanco = New System.Windows.Forms.TextBox()
        Me.btnGravar = New System.Windows.Forms.Button()
        Me.btnAlterar = New System.Windows.Forms.Button()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.Silver
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Location = New System.Drawing.Point(12, 12)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(620, 200)
        Me.dgv.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Código:"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(110, 225)
        Me.txtCodigo.MaxLength = 2
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(40, 21)
        Me.txtCodigo.TabIndex = 2
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 228)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Forma:"
        '
        'txtForma
        '
        Me.txtForma.Location = New System.Drawing.Point(220, 225)
        Me.txtForma.MaxLength = 30
        Me.txtForma.Name = "txtForma"
        Me.txtForma.Size = New System.Drawing.Size(250, 21)
        Me.txtForma.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Situação:"
        '
        'cmbEstatus
        '
        Me.cmbEstatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstatus.FormattingEnabled = True
        Me.cmbEstatus.Items.AddRange(New Object() {"A - Ativa", "I - Inativa"})
        Me.cmbEstatus.Location = New System.Drawing.Point(110, 252)
        Me.cmbEstatus.Name = "cmbEstatus"
        Me.cmbEstatus.Size = New System.Drawing.Size(120, 21)
        Me.cmbEstatus.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Tipo:"
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"V - Venda", "C - Compra"})
        Me.cmbTipo.Location = New System.Drawing.Point(290, 252)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(120, 21)
        Me.cmbTipo.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(430, 255)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Gera C. Receber:"
        '
        'cmbGerCred
        '
        Me.cmbGerCred.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGerCred.FormattingEnabled = True
        Me.cmbGerCred.Items.AddRange(New Object() {"N - Não", "S - Sim"})
        Me.cmbGerCred.Location = New System.Drawing.Point(530, 252)
        Me.cmbGerCred.Name = "cmbGerCred"
        Me.cmbGerCred.Size = New System.Drawing.Size(100, 21)
        Me.cmbGerCred.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 282)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Prazos (dias):"
        '
        'txtDia1
        '
        Me.txtDia1.Location = New System.Drawing.Point(110, 279)
        Me.txtDia1.MaxLength = 3
        Me.txtDia1.Name = "txtDia1"
        Me.txtDia1.Size = New System.Drawing.Size(34, 21)
        Me.txtDia1.TabIndex = 12
        Me.txtDia1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia2
        '
        Me.txtDia2.Location = New System.Drawing.Point(150, 279)
        Me.txtDia2.MaxLength = 3
        Me.txtDia2.Name = "txtDia2"
        Me.txtDia2.Size = New System.Drawing.Size(34, 21)
        Me.txtDia2.TabIndex = 13
        Me.txtDia2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia3
        '
        Me.txtDia3.Location = New System.Drawing.Point(190, 279)
        Me.txtDia3.MaxLength = 3
        Me.txtDia3.Name = "txtDia3"
        Me.txtDia3.Size = New System.Drawing.Size(34, 21)
        Me.txtDia3.TabIndex = 14
        Me.txtDia3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia4
        '
        Me.txtDia4.Location = New System.Drawing.Point(230, 279)
        Me.txtDia4.MaxLength = 3
        Me.txtDia4.Name = "txtDia4"
        Me.txtDia4.Size = New System.Drawing.Size(34, 21)
        Me.txtDia4.TabIndex = 15
        Me.txtDia4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia5
        '
        Me.txtDia5.Location = New System.Drawing.Point(270, 279)
        Me.txtDia5.MaxLength = 3
        Me.txtDia5.Name = "txtDia5"
        Me.txtDia5.Size = New System.Drawing.Size(34, 21)
        Me.txtDia5.TabIndex = 16
        Me.txtDia5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia6
        '
        Me.txtDia6.Location = New System.Drawing.Point(310, 279)
        Me.txtDia6.MaxLength = 3
        Me.txtDia6.Name = "txtDia6"
        Me.txtDia6.Size = New System.Drawing.Size(34, 21)
        Me.txtDia6.TabIndex = 17
        Me.txtDia6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia7
        '
        Me.txtDia7.Location = New System.Drawing.Point(350, 279)
        Me.txtDia7.MaxLength = 3
        Me.txtDia7.Name = "txtDia7"
        Me.txtDia7.Size = New System.Drawing.Size(34, 21)
        Me.txtDia7.TabIndex = 18
        Me.txtDia7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia8
        '
        Me.txtDia8.Location = New System.Drawing.Point(390, 279)
        Me.txtDia8.MaxLength = 3
        Me.txtDia8.Name = "txtDia8"
        Me.txtDia8.Size = New System.Drawing.Size(34, 21)
        Me.txtDia8.TabIndex = 19
        Me.txtDia8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia9
        '
        Me.txtDia9.Location = New System.Drawing.Point(430, 279)
        Me.txtDia9.MaxLength = 3
        Me.txtDia9.Name = "txtDia9"
        Me.txtDia9.Size = New System.Drawing.Size(34, 21)
        Me.txtDia9.TabIndex = 20
        Me.txtDia9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDia10
        '
        Me.txtDia10.Location = New System.Drawing.Point(470, 279)
        Me.txtDia10.MaxLength = 3
        Me.txtDia10.Name = "txtDia10"
        Me.txtDia10.Size = New System.Drawing.Size(34, 21)
        Me.txtDia10.TabIndex = 21
        Me.txtDia10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 309)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Taxa %:"
        '
        'txtTaxa
        '
        Me.txtTaxa.Location = New System.Drawing.Point(110, 306)
        Me.txtTaxa.Name = "txtTaxa"
        Me.txtTaxa.Size = New System.Drawing.Size(60, 21)
        Me.txtTaxa.TabIndex = 23
        Me.txtTaxa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(190, 309)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Disporc:"
        '
        'txtDisporc
        '
        Me.txtDisporc.Location = New System.Drawing.Point(250, 306)
        Me.txtDisporc.Name = "txtDisporc"
        Me.txtDisporc.Size = New System.Drawing.Size(60, 21)
        Me.txtDisporc.TabIndex = 25
        Me.txtDisporc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(330, 309)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Desconto %:"
        '
        'txtDesconto
        '
        Me.txtDesconto.Location = New System.Drawing.Point(410, 306)
        Me.txtDesconto.Name = "txtDesconto"
        Me.txtDesconto.Size = New System.Drawing.Size(60, 21)
        Me.txtDesconto.TabIndex = 27
        Me.txtDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(490, 309)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Banco:"
        '
        'txtBanco
        '
        Me.txtBanco.Location = New System.Drawing.Point(540, 306)
        Me.txtBanco.MaxLength = 4
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Size = New System.Drawing.Size(50, 21)
        Me.txtBanco.TabIndex = 29
        Me.txtBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGravar
        '
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.Location = New System.Drawing.Point(254, 342)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(90, 35)
        Me.btnGravar.TabIndex = 30
        Me.btnGravar.Text = "&Gravar"
        Me.btnGravar.UseVisualStyleBackColor = True
        '
        'btnAlterar
        '
        Me.btnAlterar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlterar.Location = New System.Drawing.Point(350, 342)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.Size = New System.Drawing.Size(90, 35)
        Me.btnAlterar.TabIndex = 31
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.UseVisualStyleBackColor = True
        '
        'btnExcluir
        '
        Me.btnExcluir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.Location = New System.Drawing.Point(446, 342)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(90, 35)
        Me.btnExcluir.TabIndex = 32
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'btnSair
        '
        Me.btnSair.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Location = New System.Drawing.Point(542, 342)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(90, 35)
        Me.btnSair.TabIndex = 33
        Me.btnSair.Text = "&Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'FormaPgto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(644, 389)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.txtBanco)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDesconto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtDisporc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTaxa)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDia10)
        Me.Controls.Add(Me.txtDia9)
        Me.Controls.Add(Me.txtDia8)
        Me.Controls.Add(Me.txtDia7)
        Me.Controls.Add(Me.txtDia6)
        Me.Controls.Add(Me.txtDia5)
        Me.Controls.Add(Me.txtDia4)
        Me.Controls.Add(Me.txtDia3)
        Me.Controls.Add(Me.txtDia2)
        Me.Controls.Add(Me.txtDia1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbGerCred)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbEstatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtForma)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgv)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormaPgto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formas de Pagamento"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtForma As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbEstatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbGerCred As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDia1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia5 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia7 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia8 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia9 As System.Windows.Forms.TextBox
    Friend WithEvents txtDia10 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTaxa As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDisporc As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDesconto As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBanco As System.Windows.Forms.TextBox
    Friend WithEvents btnGravar As System.Windows.Forms.Button
    Friend WithEvents btnAlterar As System.Windows.Forms.Button
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
End Class
