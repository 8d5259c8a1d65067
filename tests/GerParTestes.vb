Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The instalment generators GerPar (receivables, opened from ContasR) and GerParCP (payables,
''' opened from ContasP), with the parent's grid on the customer or supplier as a user leaves it.</summary>
<Collection("Banco")>
Public Class GerParTestes

    Private Shared Function Linhas(ByVal sql As String, ByVal codigo As Integer) As DataTable
        Return Tabela(sql, New SqlParameter("@c", codigo))
    End Function

    ''' <summary>A new customer, current in ContasR's grid as a user leaves it before GerPar; returns its code.</summary>
    Private Shared Function ClienteNoContasR(ByVal nome As String, ByVal cpf As String) As Integer
        Executa("INSERT INTO cliente (Nome, cpf_cnpj) VALUES (@n, @c)", New SqlParameter("@n", nome), New SqlParameter("@c", cpf))
        ' Showing ContasR and filling dgvClientes with only the customers of this name makes the
        ' new customer the grid's current row. GerPar takes the name it shows in lblCliente from
        ' that row, so GerPar must be shown after this call.
        Global.PrivoVia.My.MyProject.Forms.ContasR.Show()
        Global.PrivoVia.My.MyProject.Forms.ContasR.dgvClientes.DataSource = (New clnClientes).ListaCli(nome).Tables(0)
        ' MAX picks the newest customer of that name, so rows left by an earlier run under the
        ' same name do not stand in for the one just inserted.
        Return CInt(Valor("SELECT MAX(cod_cli) FROM cliente WHERE Nome = @n", New SqlParameter("@n", nome)))
    End Function

    ''' <summary>3 monthly instalments of 150,50 for the customer current in ContasR.</summary>
    <Fact>
    Public Sub GerParGeraParcelasMensais()
        Dim cod As Integer = ClienteNoContasR("GERPAR CLIENTE", "999")
        Dim pai As ContasR = Global.PrivoVia.My.MyProject.Forms.ContasR
        Dim f As GerPar = Global.PrivoVia.My.MyProject.Forms.GerPar
        Try
            f.Show()
            Assert.Equal("GERPAR CLIENTE", f.lblCliente.Text)
            f.txtDocumento.Text = "C-77"
            f.txtDescricao.Text = "FORMATURA 2025"
            f.txtQtd.Text = "3"
            f.txtParcela.Text = "150,50"
            ' Starting on 31 January, the asserted dates are 31/01, 28/02 and 31/03. March goes
            ' back to day 31 rather than keeping February's 28, which fits each date being the
            ' start date plus a number of months, not the previous date plus one.
            f.dtpData.Value = New Date(2025, 1, 31)
            ' With Yes answered to every box, the click must raise the confirmation question and
            ' then the success text, in that order, before the window is disposed.
            Assert.Equal({"Confirma os Dados para Gerar as Parcelas? ", "Parcelas Geradas"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            Assert.True(f.IsDisposed)
            Dim t As DataTable = Linhas("SELECT data, valor, documento, descricao, tipodoc, controle FROM ContasR WHERE codigo = @c ORDER BY data", cod)
            Assert.Equal({New Date(2025, 1, 31), New Date(2025, 2, 28), New Date(2025, 3, 31)}, t.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("data"))).ToArray())
            ' Each of the three rows carries 150,50 (printed with the comma decimal the values are
            ' typed in), the document and description typed, the type "Contrato" and controle "A".
            Assert.All(t.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"150,50", "C-77", "FORMATURA 2025", "Contrato", "A"},
                {CDec(r("valor")).ToString(), r("documento"), r("descricao"), r("tipodoc"), r("controle")}))
        Finally
            If Not f.IsDisposed Then f.Close()
            pai.Close()
        End Try
    End Sub

    ''' <summary>GerPar with an empty value or a count of 0, or answered No, keeps the window and what was
    ''' typed, and writes nothing.</summary>
    <Fact>
    Public Sub GerParRecusaSemFechar()
        Dim cod As Integer = ClienteNoContasR("GERPAR RECUSA", "998")
        Dim pai As ContasR = Global.PrivoVia.My.MyProject.Forms.ContasR
        Dim f As GerPar = Global.PrivoVia.My.MyProject.Forms.GerPar
        Try
            f.Show()
            f.txtDescricao.Text = "ENTRADA"
            f.txtParcela.Text = ""
            f.txtQtd.Text = "2"
            ' An empty value with a count of 2 stops at this warning before any confirmation,
            ' since the list holds only that text; a count of 0 with a value does the same just
            ' below.
            Assert.Equal({"Informe o valor e a quantidade das parcelas"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            f.txtParcela.Text = "80,00"
            f.txtQtd.Text = "0"
            Assert.Equal({"Informe o valor e a quantidade das parcelas"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            f.txtQtd.Text = "2"
            ' Answering No is the third way to stop. The checks that follow show that the typed
            ' fields are kept and that ContasR holds no row for the code.
            Assert.Equal({"Confirma os Dados para Gerar as Parcelas? "}, Responde(DialogResult.No, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            Assert.False(f.IsDisposed)
            Assert.Equal({"ENTRADA", "80,00", "2"}, {f.txtDescricao.Text, f.txtParcela.Text, f.txtQtd.Text})
            Assert.Equal(0, Linhas("SELECT data FROM ContasR WHERE codigo = @c", cod).Rows.Count)
        Finally
            If Not f.IsDisposed Then f.Close()
            pai.Close()
        End Try
    End Sub

    ''' <summary>GerParCP refuses a blank description or a count that is no number, and a No to its question, keeping
    ''' the window and what was typed; confirmed, it writes the supplier's instalments.</summary>
    <Fact>
    Public Sub GerParCPExigeDescricaoEGeraParcelas()
        ' The supplier is put into ContasP's dgvFornecedor below, the same way ClienteNoContasR
        ' feeds ContasR, because GerParCP shows the current supplier's name.
        Executa("INSERT INTO Fornecedor (nome) VALUES ('GERPARCP FORNECEDOR')")
        Dim cod As Integer = CInt(Valor("SELECT MAX(codigo) FROM Fornecedor WHERE nome = 'GERPARCP FORNECEDOR'"))
        Dim pai As ContasP = Global.PrivoVia.My.MyProject.Forms.ContasP
        pai.Show()
        pai.dgvFornecedor.DataSource = (New ClnFornecedor).Lista("GERPARCP FORNECEDOR").Tables(0)
        Dim f As GerParCP = Global.PrivoVia.My.MyProject.Forms.GerParCP
        Try
            f.Show()
            Assert.Equal("GERPARCP FORNECEDOR", f.lblCliente.Text)
            f.txtDocumento.Text = "NF 12"
            ' The description is checked before value and count. Value and count are still blank
            ' here, yet the only message is the one about the description.
            Assert.Equal({"É necessário informar a descrição"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            Assert.False(f.IsDisposed)
            f.txtDescricao.Text = "ALUGUEL TENDA"
            ' "dois" is not a number, so this count fails the same check as an empty or zero count
            ' does in GerPar.
            f.txtQtd.Text = "dois"
            f.txtParcela.Text = "1200,50"
            Assert.Equal({"Informe o valor e a quantidade das parcelas"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            f.txtQtd.Text = "2"
            f.dtpData.Value = New Date(2025, 6, 10)
            Assert.Equal({"Confirma os Dados para Gerar as Parcelas? "}, Responde(DialogResult.No, Nothing, Sub() Formularios.Clica(f.btnGerarPar)))
            Assert.Equal({"NF 12", "ALUGUEL TENDA", "2"}, {f.txtDocumento.Text, f.txtDescricao.Text, f.txtQtd.Text})
            Assert.Equal(0, Linhas("SELECT data FROM ContasP WHERE codigo = @c", cod).Rows.Count)
            ' The messages of this Yes are not asserted; the rows read next show that the save
            ' happened.
            Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnGerarPar))
            Dim t As DataTable = Linhas("SELECT data, valor, tipodoc FROM ContasP WHERE codigo = @c ORDER BY data", cod)
            Assert.Equal(2, t.Rows.Count)
            ' Ordered by date, the second row is 10/06 plus one month, that is 10/07, each at the
            ' full 1200,50. Payables carry "Boleto" where receivables carry "Contrato".
            Assert.Equal(New Date(2025, 7, 10), CDate(t.Rows(1)("data")))
            Assert.Equal(1200.5D, CDec(t.Rows(1)("valor")))
            Assert.Equal("Boleto", t.Rows(1)("tipodoc"))
        Finally
            ' The generator may already be disposed after a successful save, hence the check. The
            ' parent is closed every time, so the next test gets a new default instance.
            If Not f.IsDisposed Then f.Close()
            pai.Close()
        End Try
    End Sub

End Class
