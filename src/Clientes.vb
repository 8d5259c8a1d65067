' Partial class for a Windows Forms form. It disposes the designer's component container, declares
' the form's controls as WithEvents fields, and keeps form-level state such as the current page
' and the save mode. The constructor calls InitializeComponent.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Ionic.Zip
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Clientes
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Release the container only when called with disposing True, and only if it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in every case, so the form's own cleanup happens even without a
        ' component container.
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other methods handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents cmbPesquisa As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesconto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMarcados As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents chkColuna As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents btnCEP As System.Windows.Forms.Button
    Friend WithEvents cmbRamoAtiv As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents dtpNascimento As System.Windows.Forms.DateTimePicker

    Dim objWord As Object                    ' Crio um objeto generico.
    Dim paginaAtual As Integer = 1            ' Varável de controle paginação das consultas no dgv
    Dim wdados As Integer = 0
    Dim wdados2 As Integer = 0
    Dim WLinGrid As String = ""
    ''' <summary>
    ''' With no initializer this starts at 0, which is neither 1 nor 2 until a value is assigned.
    ''' </summary>
    Dim V_TipoGravacao As Integer             '1-Novo 2-Alterar
    Dim w_formulario As String
    Dim wtP As String                       'Tipo de pessoa Fisica ou Juridica
    Dim wDiasCalc As String
    Dim wMesCalc As String

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it, so
    ''' nothing may touch the controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
