Imports System.Data.SqlClient
Imports System.Reflection
Imports PrivoVia

''' <summary>The instalment generators GerPar (receivables, opened from ContasR) and GerParCP (payables,
''' opened from ContasP), with the parent's grid on the customer or supplier as a user leaves it.</summary>
<Collection("Banco")>
Public Class GerParTestes

    Private Shared Function Linhas(ByVal sql As String, ByVal codigo As Integer) As DataTable
        Return (New ClConBanco).RetornaDataSet(sql, New SqlParameter("@c", codigo)).Tables(0)
    End Function

    ''' <summary>Runs the action answering every message box with Yes; returns their texts.</summary>
    Private Shared Function Sim(ByVal acao As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistas As New HashSet(Of Form)
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                For Each caixa As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If caixa.GetType().Name = "MessageBoxForm" AndAlso vistas.Add(caixa) Then
                        textos.Add(CStr(caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)))
                        caixa.DialogResult = DialogResult.Yes
                    End If
                Next
            End Sub
        relogio.Start()
        Try
            acao()
        Finally
            relogio.Stop()
        End Try
        Return textos
    End Function

    ''' <summary>3 monthly instalments of 150,50 for the customer current in ContasR.</summary>
    <Fact>
    Public Sub GerParGeraParcelasMensais()
        Dim banco As New ClConBanco
        banco.ExecutaComando("INSERT INTO cliente (Nome, cpf_cnpj) VALUES ('GERPAR CLIENTE', '999')")
        Dim cod As Integer = CInt(banco.RetornaDataSet("SELECT MAX(cod_cli) FROM cliente WHERE Nome = 'GERPAR CLIENTE'").Tables(0).Rows(0)(0))
        Dim pai As ContasR = Global.PrivoVia.My.MyProject.Forms.ContasR
        pai.Show()
        pai.dgvClientes.DataSource = (New clnClientes).ListaCli("GERPAR CLIENTE").Tables(0)
        Dim f As GerPar = Global.PrivoVia.My.MyProject.Forms.GerPar
        Try
            f.Show()
            Assert.Equal("GERPAR CLIENTE", f.lblCliente.Text)
            f.txtDocumento.Text = "C-77"
            f.txtDescricao.Text = "FORMATURA 2025"
            f.txtQtd.Text = "3"
            f.txtParcela.Text = "150,50"
            f.dtpData.Value = New Date(2025, 1, 31)
            Assert.Equal({"Confirma os Dados para Gerar as Parcelas? ", "Parcelas Geradas"}, Sim(Sub() Formularios.Clica(f.btnGerarPar)))
            Assert.True(f.IsDisposed)
            Dim t As DataTable = Linhas("SELECT data, valor, documento, descricao, tipodoc, controle FROM ContasR WHERE codigo = @c ORDER BY data", cod)
            Assert.Equal({New Date(2025, 1, 31), New Date(2025, 2, 28), New Date(2025, 3, 31)}, t.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("data"))).ToArray())
            Assert.All(t.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"150,50", "C-77", "FORMATURA 2025", "Contrato", "A"},
                {CDec(r("valor")).ToString(), r("documento"), r("descricao"), r("tipodoc"), r("controle")}))
        Finally
            If Not f.IsDisposed Then f.Close()
            pai.Close()
        End Try
    End Sub

    ''' <summary>GerParCP refuses a blank description; with one it writes the supplier's instalments.</summary>
    <Fact>
    Public Sub GerParCPExigeDescricaoEGeraParcelas()
        Dim banco As New ClConBanco
        banco.ExecutaComando("INSERT INTO Fornecedor (nome) VALUES ('GERPARCP FORNECEDOR')")
        Dim cod As Integer = CInt(banco.RetornaDataSet("SELECT MAX(codigo) FROM Fornecedor WHERE nome = 'GERPARCP FORNECEDOR'").Tables(0).Rows(0)(0))
        Dim pai As ContasP = Global.PrivoVia.My.MyProject.Forms.ContasP
        pai.Show()
        pai.dgvFornecedor.DataSource = (New ClnFornecedor).Lista("GERPARCP FORNECEDOR").Tables(0)
        Dim f As GerParCP = Global.PrivoVia.My.MyProject.Forms.GerParCP
        Try
            f.Show()
            Assert.Equal("GERPARCP FORNECEDOR", f.lblCliente.Text)
            Assert.Equal({"É necessário informar a descrição"}, Sim(Sub() Formularios.Clica(f.btnGerarPar)))
            f = Global.PrivoVia.My.MyProject.Forms.GerParCP
            f.Show()
            f.txtDocumento.Text = "NF 12"
            f.txtDescricao.Text = "ALUGUEL TENDA"
            f.txtQtd.Text = "2"
            f.txtParcela.Text = "1200,50"
            f.dtpData.Value = New Date(2025, 6, 10)
            Sim(Sub() Formularios.Clica(f.btnGerarPar))
            Dim t As DataTable = Linhas("SELECT data, valor, tipodoc FROM ContasP WHERE codigo = @c ORDER BY data", cod)
            Assert.Equal(2, t.Rows.Count)
            Assert.Equal(New Date(2025, 7, 10), CDate(t.Rows(1)("data")))
            Assert.Equal(1200.5D, CDec(t.Rows(1)("valor")))
            Assert.Equal("Boleto", t.Rows(1)("tipodoc"))
        Finally
            If Not f.IsDisposed Then f.Close()
            pai.Close()
        End Try
    End Sub

End Class
