<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaPed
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaPed))
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.btnConfirma = New System.Windows.Forms.Button()
        Me.btnAltItem = New System.Windows.Forms.Button()
        Me.btnAltTotal = New System.Windows.Forms.Button()
        Me.chkPendente = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.dtpProgData = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.btnConfParcial = New System.Windows.Forms.Button()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.Silver
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Location = New System.Drawing.Point(12, 34)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(886, 390)
        Me.dgv.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Data:"
        '
        'dtpData
        '
        Me.dtpData.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpData.Location = New System.Drawing.Point(54, 4)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(242, 24)
        Me.dtpData.TabIndex = 2
        '
        'btnSair
        '
        Me.btnSair.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = My.Resources.Resources.door_out
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(798, 484)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(100, 55)
        Me.btnSair.TabIndex = 9
        Me.btnSair.Text = "&Sair"
        Me.btnSair.UseVisualStyleBackColor = True
        '
        'btnConfirma
        '
        Me.btnConfirma.BackgroundImage = My.Resources.Resources.tick
        Me.btnConfirma.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnConfirma.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfirma.ForeColor = System.Drawing.Color.Maroon
        Me.btnConfirma.Location = New System.Drawing.Point(17, 484)
        Me.btnConfirma.Name = "btnConfirma"
        Me.btnConfirma.Size = New System.Drawing.Size(100, 55)
        Me.btnConfirma.TabIndex = 2
        Me.btnConfirma.Text = "&Confirmação Geral"
        Me.btnConfirma.UseVisualStyleBackColor = True
        '
        'btnAltItem
        '
        Me.btnAltItem.BackgroundImage = My.Resources.Resources.notes_icon
        Me.btnAltItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAltItem.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltItem.ForeColor = System.Drawing.Color.Blue
        Me.btnAltItem.Location = New System.Drawing.Point(229, 484)
        Me.btnAltItem.Name = "btnAltItem"
        Me.btnAltItem.Size = New System.Drawing.Size(100, 55)
        Me.btnAltItem.TabIndex = 5
        Me.btnAltItem.Text = "&Reprogramar Item"
        Me.btnAltItem.UseVisualStyleBackColor = True
        '
        'btnAltTotal
        '
        Me.btnAltTotal.BackgroundImage = My.Resources.Resources.Calendar_icon
        Me.btnAltTotal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAltTotal.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAltTotal.Location = New System.Drawing.Point(335, 484)
        Me.btnAltTotal.Name = "btnAltTotal"
        Me.btnAltTotal.Size = New System.Drawing.Size(100, 55)
        Me.btnAltTotal.TabIndex = 6
        Me.btnAltTotal.Text = "&Reprogramar Geral"
        Me.btnAltTotal.UseVisualStyleBackColor = True
        '
        'chkPendente
        '
        Me.chkPendente.AutoSize = True
        Me.chkPendente.BackColor = System.Drawing.Color.Transparent
        Me.chkPendente.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPendente.Location = New System.Drawing.Point(712, 9)
        Me.chkPendente.Name = "chkPendente"
        Me.chkPendente.Size = New System.Drawing.Size(139, 19)
        Me.chkPendente.TabIndex = 24
        Me.chkPendente.Text = "Entregas Confirmadas"
        Me.chkPendente.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(14, 445)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 15)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Observação:"
        Me.Label4.Visible = False
        '
        'txtObservacao
        '
        Me.txtObservacao.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtObservacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtObservacao.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(108, 443)
        Me.txtObservacao.MaxLength = 60
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(366, 24)
        Me.txtObservacao.TabIndex = 27
        Me.txtObservacao.Visible = False
        '
        'dtpProgData
        '
        Me.dtpProgData.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpProgData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpProgData.Location = New System.Drawing.Point(798, 442)
        Me.dtpProgData.Name = "dtpProgData"
        Me.dtpProgData.Size = New System.Drawing.Size(100, 24)
        Me.dtpProgData.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Brown
        Me.Label5.Location = New System.Drawing.Point(673, 448)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Reprogramar para:"
        '
        'btnImprimir
        '
        Me.btnImprimir.BackgroundImage = My.Resources.Resources.Impressora
        Me.btnImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImprimir.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.Location = New System.Drawing.Point(441, 484)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(100, 55)
        Me.btnImprimir.TabIndex = 31
        Me.btnImprimir.Text = "&Imprimir Programação"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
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
        'btnConfParcial
        '
        Me.btnConfParcial.BackgroundImage = My.Resources.Resources.tick
        Me.btnConfParcial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnConfParcial.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfParcial.ForeColor = System.Drawing.Color.BlueViolet
        Me.btnConfParcial.Location = New System.Drawing.Point(123, 484)
        Me.btnConfParcial.Name = "btnConfParcial"
        Me.btnConfParcial.Size = New System.Drawing.Size(100, 55)
        Me.btnConfParcial.TabIndex = 32
        Me.btnConfParcial.Text = "&Confirmação Parcial"
        Me.btnConfParcial.UseVisualStyleBackColor = True
        '
        'ConsultaPed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RosyBrown
        Me.BackgroundImage = My.Resources.Resources.rain_icon
        Me.ClientSize = New System.Drawing.Size(922, 551)
        Me.Controls.Add(Me.btnConfParcial)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpProgData)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkPendente)
        Me.Controls.Add(Me.btnAltTotal)
        Me.Controls.Add(Me.btnAltItem)
        Me.Controls.Add(Me.btnConfirma)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.dtpData)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "ConsultaPed"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta de Pedidos"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpData As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents btnConfirma As System.Windows.Forms.Button
    Friend WithEvents btnAltItem As System.Windows.Forms.Button
    Friend WithEvents btnAltTotal As System.Windows.Forms.Button
    Friend WithEvents chkPendente As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents dtpProgData As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnConfParcial As System.Windows.Forms.Button
End Class
