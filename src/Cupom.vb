' Partial form whose constructor builds its controls through InitializeComponent and whose Dispose
' releases the component container.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Data.OleDb
Imports System.Xml.XPath


Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private wdados As Integer = 0
    Private wTempCupom As Integer = 0

    ''' <summary>
    ''' This is read once when the form instance is created, so later changes to the login value do
    ''' not reach this field.
    ''' </summary>
    Public wwPorta = Login.wPortaImpressora

    Private wwDescPed As String = 0
    Private wTotTrib As String = 0

    Dim FTRetorno2 = New XmlDocument()


    Dim wvisualizaPDF As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de forms para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is only released on explicit disposal, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
