' Declares the Pedido window as a Windows Forms form that holds its controls as fields, a set of
' per-form state variables, and the disposal of its component container. Every control field is
' declared WithEvents, so methods of the class can attach to control events through Handles
' clauses. Those fields are Nothing until they are assigned, and the constructor leaves that to
' InitializeComponent, so no code should touch a control before construction finishes. Dispose
' releases the component container first and then hands off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Pedido
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called explicitly. On the finalizer path other
        ' managed objects may already be collected, so the container is disposed only on the
        ' explicit path. The Nothing check keeps Dispose from throwing if the container was never
        ' assigned.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and comes last. This releases the form's window and
        ' child controls after the component container.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the control's events. Assigning a new
    ''' instance to one of these fields moves those handlers to the new object and detaches them
    ''' from the old one.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents mskTelefone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCEP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCidade As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBairro As System.Windows.Forms.TextBox
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtPedido As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DtpData As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPgto As System.Windows.Forms.DataGridView
    Friend WithEvents txtValPago As System.Windows.Forms.TextBox
    Friend WithEvents cmbForma As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotalNota As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents btnImpPEnt As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPago As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The print document, preview dialog and page setup dialog are components, not child controls.
    ''' A preview or setup dialog acts on a PrintDocument only after its Document property is set to
    ''' it.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents btnPgto As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents mskCPF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtProduto As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFator2 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFator1 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtQtd As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents lblValUni As System.Windows.Forms.Label
    Friend WithEvents btnAlterar As System.Windows.Forms.Button
    Friend WithEvents btnDesconto As System.Windows.Forms.Button
    Friend WithEvents btnRetira As System.Windows.Forms.Button
    Friend WithEvents txtObs As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents btnAtualiza As System.Windows.Forms.Button
    Friend WithEvents btnAjuste As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dgvItens As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgvEntrega As System.Windows.Forms.DataGridView
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents dtpDatEntrega As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnAguardaItem As System.Windows.Forms.Button
    Friend WithEvents btnProgItem As System.Windows.Forms.Button
    Friend WithEvents txtQtdItem As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents dtpDatProg As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPedEntre As System.Windows.Forms.Label
    Friend WithEvents lblAtende As System.Windows.Forms.Label
    Friend WithEvents lblCredito As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnCred As System.Windows.Forms.Button
    Friend WithEvents lblStatPed As System.Windows.Forms.Label
    Friend WithEvents txtNumAlt As System.Windows.Forms.TextBox
    Friend WithEvents btnCEP As System.Windows.Forms.Button
    Friend WithEvents lblDtRegPed As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbCPF As System.Windows.Forms.ComboBox
    Friend WithEvents btnEnviaPed As System.Windows.Forms.Button
    Friend WithEvents txtEvento As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtContrato As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtValPro As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents picFotPro As System.Windows.Forms.PictureBox
    Friend WithEvents cmbCondicao As System.Windows.Forms.ComboBox

    'Variaveis Menber
    Dim paginaAtual As Integer = 1
    Dim wControleGrid As Integer = 1
    Dim wdados As Integer = 0
    Dim L As Integer = 0
    ''' <summary>
    ''' Assigning the Integer 0 to a String converts it to the text "0", which compiles only with
    ''' Option Strict Off. These fields therefore start as "0", as do wPedidoEntr and wTroco further
    ''' down.
    ''' </summary>
    Dim wmin As String = 0
    Dim wdesconto As String = 0
    Dim waltentpro As String = 0
    ''' <summary>
    ''' With no initializer these String fields start as Nothing. Calling a string method on one
    ''' before it is assigned throws NullReferenceException, while concatenating it with &amp;
    ''' treats it as an empty string.
    ''' </summary>
    Dim wtotnota As String
    Dim wFCal As String
    Dim wOper As String
    Dim wcdPro As String
    Dim wVal As String
    Dim wSit As String
    Dim wDesc As String
    Dim wDescItem As String
    Dim wContato As String
    Dim wCelular As String
    Dim wven As String
    '
    Dim ww_Codcli As String
    Dim ww_EmaildoCiente As String = ""
    Dim ww_CodFun As String
    Dim wPedidoEntr As String = 0
    Dim wTroco As String = 0

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so any
    ''' setup that reads or changes a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
