Imports System.Data.SqlClient
Imports System.Reflection
Imports PrivoVia

''' <summary>The ConsultaPed jobs (delivery schedule of a day) through the screen's own handlers.
''' Each test uses its own day, so the lists do not mix.</summary>
<Collection("Banco")>
Public Class ConsultaPedTestes

    Private Shared Function Valor(ByVal sql As String, ByVal ParamArray p() As SqlParameter) As Object
        Return (New ClConBanco).RetornaDataSet(sql, p).Tables(0).Rows(0)(0)
    End Function

    ''' <summary>An order for evento with one item of qtd of a new product, and its delivery on dia;
    ''' returns the Entregas sequencia and the Det_Pedido sequencia.</summary>
    Private Shared Function NovaEntrega(ByVal evento As String, ByVal qtd As Decimal, ByVal dia As Date, Optional ByVal estatus As String = " ") As Integer()
        Dim banco As New ClConBanco
        banco.ExecutaComando("INSERT INTO Produtos (descricao) VALUES (@e); INSERT INTO Pedido (evento, endereco, telefone, estatus) VALUES (@e, 'RUA DAS FLORES 10', '1133334444', 'P')",
            New SqlParameter("@e", evento))
        Dim pedido As Integer = CInt(Valor("SELECT MAX(numPedido) FROM Pedido WHERE evento = @e", New SqlParameter("@e", evento)))
        Dim produto As Integer = CInt(Valor("SELECT MAX(codigo) FROM Produtos WHERE descricao = @e", New SqlParameter("@e", evento)))
        banco.ExecutaComando("INSERT INTO Det_Pedido (numPedido, cod_pro, qtd) VALUES (@p, @c, @q)",
            New SqlParameter("@p", pedido), New SqlParameter("@c", produto), New SqlParameter("@q", qtd))
        Dim item As Integer = CInt(Valor("SELECT MAX(sequencia) FROM Det_Pedido WHERE numPedido = @p", New SqlParameter("@p", pedido)))
        banco.ExecutaComando("INSERT INTO Entregas (estatus, data, numpedido, qtd, cod_pro, motorista, seqped, ordem) VALUES (@s, @d, @p, @q, @c, 'Programado', @i, 0)",
            New SqlParameter("@s", estatus), New SqlParameter("@d", dia), New SqlParameter("@p", pedido), New SqlParameter("@q", qtd),
            New SqlParameter("@c", produto), New SqlParameter("@i", item))
        Return {CInt(Valor("SELECT MAX(sequencia) FROM Entregas WHERE seqped = @i", New SqlParameter("@i", item))), item}
    End Function

    ''' <summary>Opens the screen and picks the day, as a user does.</summary>
    Private Shared Function Abre(ByVal dia As Date) As ConsultaPed
        Dim f As ConsultaPed = Global.PrivoVia.My.MyProject.Forms.ConsultaPed
        f.Show()
        f.dtpData.Value = dia
        Return f
    End Function

    ''' <summary>Runs the action answering every message box with resposta and typing digitado in an
    ''' InputBox; returns the message texts.</summary>
    Private Shared Function Responde(ByVal resposta As DialogResult, ByVal acao As Action, Optional ByVal digitado As String = Nothing) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistas As New HashSet(Of Form)
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                For Each caixa As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If caixa.GetType().Name = "MessageBoxForm" AndAlso vistas.Add(caixa) Then
                        textos.Add(CStr(caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)))
                        caixa.DialogResult = resposta
                    ElseIf caixa.GetType() Is GetType(Form) AndAlso caixa.Modal AndAlso vistas.Add(caixa) Then
                        caixa.Controls.OfType(Of TextBox)().First().Text = digitado
                        caixa.DialogResult = DialogResult.OK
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

    ''' <summary>Picking a day lists its pending deliveries; the tick switches to the confirmed ones.</summary>
    <Fact>
    Public Sub ListaEntregasDoDiaPendentesEConfirmadas()
        Dim dia As Date = Date.Today.AddDays(301)
        NovaEntrega("CPED LISTA PENDENTE", 10D, dia)
        NovaEntrega("CPED LISTA CONFIRMADA", 3D, dia, "/")
        Dim f As ConsultaPed = Abre(dia)
        Try
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal("CPED LISTA PENDENTE", f.dgv.Rows(0).Cells("Evento").Value)
            Assert.Equal("CPED LISTA PENDENTE", f.dgv.Rows(0).Cells("Produto").Value)
            Assert.Equal(10D, CDec(f.dgv.Rows(0).Cells("Qtd").Value))
            GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.chkPendente, {EventArgs.Empty})
            Assert.True(f.chkPendente.Checked)
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal("CPED LISTA CONFIRMADA", f.dgv.Rows(0).Cells("Evento").Value)
            Assert.False(f.btnConfirma.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>A past day is refused; a later day moves the current delivery there.</summary>
    <Fact>
    Public Sub ReprogramarItem()
        Dim dia As Date = Date.Today.AddDays(311)
        Dim seq As Integer = NovaEntrega("CPED REPROG ITEM", 5D, dia)(0)
        Dim f As ConsultaPed = Abre(dia)
        Try
            f.dtpProgData.Value = Date.Today.AddDays(-1)
            Assert.Equal({"Não é possível realizar a programação"}, Responde(DialogResult.Yes, Sub() Formularios.Clica(f.btnAltItem)))
            f.dtpProgData.Value = dia.AddDays(7)
            Responde(DialogResult.Yes, Sub() Formularios.Clica(f.btnAltItem))
            Assert.Equal(0, f.dgv.RowCount)
            Assert.Equal(dia.AddDays(7), CDate(Valor("SELECT data FROM Entregas WHERE sequencia = @s", New SqlParameter("@s", seq))))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReprogramarGeral()
        Dim dia As Date = Date.Today.AddDays(321)
        NovaEntrega("CPED REPROG GERAL A", 5D, dia)
        NovaEntrega("CPED REPROG GERAL B", 6D, dia)
        Dim f As ConsultaPed = Abre(dia)
        Try
            Assert.Equal(2, f.dgv.RowCount)
            f.dtpProgData.Value = dia.AddDays(1)
            Responde(DialogResult.Yes, Sub() Formularios.Clica(f.btnAltTotal))
            Assert.Equal(0, f.dgv.RowCount)
            Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM Entregas WHERE data = @d", New SqlParameter("@d", dia.AddDays(1)))))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Every delivery of the day is confirmed and its quantity posted to the order item.</summary>
    <Fact>
    Public Sub ConfirmacaoGeral()
        Dim dia As Date = Date.Today.AddDays(331)
        Dim a As Integer() = NovaEntrega("CPED CONF GERAL A", 2.5D, dia)
        Dim b As Integer() = NovaEntrega("CPED CONF GERAL B", 4D, dia)
        Dim f As ConsultaPed = Abre(dia)
        Try
            Assert.Equal({"Confirma Entrega Total ", "Procedimento Realizado Com Sucesso"}, Responde(DialogResult.Yes, Sub() Formularios.Clica(f.btnConfirma)))
            Assert.Equal(0, f.dgv.RowCount)
            Assert.Equal("/", Valor("SELECT estatus FROM Entregas WHERE sequencia = @s", New SqlParameter("@s", a(0))))
            Assert.Equal(2.5D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", a(1)))))
            Assert.Equal(4D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", b(1)))))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>More than the row's quantity is refused; 4 of 10 confirms 4 and leaves 6 pending.</summary>
    <Fact>
    Public Sub ConfirmacaoParcial()
        Dim dia As Date = Date.Today.AddDays(341)
        Dim e As Integer() = NovaEntrega("CPED CONF PARCIAL", 10D, dia)
        Dim f As ConsultaPed = Abre(dia)
        Try
            Assert.Equal({"Quantidade Informada superior.."}, Responde(DialogResult.OK, Sub() Formularios.Clica(f.btnConfParcial), "12"))
            Responde(DialogResult.OK, Sub() Formularios.Clica(f.btnConfParcial), "4")
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal(6D, CDec(f.dgv.Rows(0).Cells("Qtd").Value))
            Assert.Equal(4D, CDec(Valor("SELECT qtd FROM Entregas WHERE sequencia = @s AND estatus = '/'", New SqlParameter("@s", e(0)))))
            Assert.Equal(4D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", e(1)))))
        Finally
            f.Close()
        End Try
    End Sub

End Class
