Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The ConsultaPed jobs (delivery schedule of a day) through the screen's own handlers.
''' Each test uses its own day, so the lists do not mix.</summary>
<Collection("Banco")>
Public Class ConsultaPedTestes

    ''' <summary>An order for evento with one item of qtd of a new product, and its delivery on dia;
    ''' returns the Entregas sequencia and the Det_Pedido sequencia.</summary>
    Private Shared Function NovaEntrega(ByVal evento As String, ByVal qtd As Decimal, ByVal dia As Date, Optional ByVal estatus As String = " ") As Integer()
        Executa("INSERT INTO Produtos (descricao) VALUES (@e); INSERT INTO Pedido (evento, endereco, telefone, estatus) VALUES (@e, 'RUA DAS FLORES 10', '1133334444', 'P')",
            New SqlParameter("@e", evento))
        Dim pedido As Integer = CInt(Valor("SELECT MAX(numPedido) FROM Pedido WHERE evento = @e", New SqlParameter("@e", evento)))
        Dim produto As Integer = CInt(Valor("SELECT MAX(codigo) FROM Produtos WHERE descricao = @e", New SqlParameter("@e", evento)))
        Executa("INSERT INTO Det_Pedido (numPedido, cod_pro, qtd) VALUES (@p, @c, @q)",
            New SqlParameter("@p", pedido), New SqlParameter("@c", produto), New SqlParameter("@q", qtd))
        Dim item As Integer = CInt(Valor("SELECT MAX(sequencia) FROM Det_Pedido WHERE numPedido = @p", New SqlParameter("@p", pedido)))
        Executa("INSERT INTO Entregas (estatus, data, numpedido, qtd, cod_pro, motorista, seqped, ordem) VALUES (@s, @d, @p, @q, @c, 'Programado', @i, 0)",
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
            Dispara(f.chkPendente, "OnClick")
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
            Assert.Equal({"Não é possível realizar a programação"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnAltItem)))
            f.dtpProgData.Value = dia.AddDays(7)
            Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnAltItem))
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
            Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnAltTotal))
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
            Assert.Equal({"Confirma Entrega Total ", "Procedimento Realizado Com Sucesso"}, Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnConfirma)))
            Assert.Equal(0, f.dgv.RowCount)
            Assert.Equal("/", Valor("SELECT estatus FROM Entregas WHERE sequencia = @s", New SqlParameter("@s", a(0))))
            Assert.Equal(2.5D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", a(1)))))
            Assert.Equal(4D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", b(1)))))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>On a day with no delivery nothing happens; a quantity that is no number or more than the
    ''' row's is refused; 4 of 10 confirms 4 and leaves 6 pending.</summary>
    <Fact>
    Public Sub ConfirmacaoParcial()
        Dim dia As Date = Date.Today.AddDays(341)
        Dim e As Integer() = NovaEntrega("CPED CONF PARCIAL", 10D, dia)
        Dim f As ConsultaPed = Abre(dia.AddDays(1))
        Try
            Assert.Empty(Responde(DialogResult.OK, "4", Sub() Formularios.Clica(f.btnConfParcial)))
            f.dtpData.Value = dia
            Assert.Equal({"Quantidade Informada inválida.."}, Responde(DialogResult.OK, "dez", Sub() Formularios.Clica(f.btnConfParcial)))
            Assert.Equal({"Quantidade Informada superior.."}, Responde(DialogResult.OK, "12", Sub() Formularios.Clica(f.btnConfParcial)))
            Responde(DialogResult.OK, "4", Sub() Formularios.Clica(f.btnConfParcial))
            Assert.Equal(1, f.dgv.RowCount)
            Assert.Equal(6D, CDec(f.dgv.Rows(0).Cells("Qtd").Value))
            Assert.Equal(4D, CDec(Valor("SELECT qtd FROM Entregas WHERE sequencia = @s AND estatus = '/'", New SqlParameter("@s", e(0)))))
            Assert.Equal(4D, CDec(Valor("SELECT qtdent FROM Det_Pedido WHERE sequencia = @s", New SqlParameter("@s", e(1)))))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Yes prints the day's schedule straight to the printer.</summary>
    <Fact>
    Public Sub ImprimirProgramacaoDoDia()
        Dim dia As Date = Date.Today.AddDays(351)
        NovaEntrega("CPED IMPRESSA", 7D, dia)
        Dim f As ConsultaPed = Abre(dia)
        Try
            Dim texto As String = Impresso(Sub() Responde(DialogResult.Yes, Nothing, Sub() Formularios.Clica(f.btnImprimir)))
            Assert.Contains("CPED IMPRESSA", texto)
            Assert.Contains("RUA DAS FLORES 10", texto)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>No opens page setup, then the preview: 20 deliveries of 10 orders take two pages, the
    ''' first ending at the note of more pages. Printing the previewed document (what the preview's print
    ''' button does; Mono's has no working one) prints all the rows again.</summary>
    <Fact>
    Public Sub VisualizarProgramacaoDoDia()
        Dim dia As Date = Date.Today.AddDays(361)
        For i As Integer = 1 To 10   ' a second delivery of each order's item
            Executa("INSERT INTO Entregas (estatus, data, numpedido, qtd, cod_pro, motorista, seqped, ordem) SELECT estatus, data, numpedido, 2, cod_pro, motorista, seqped, ordem FROM Entregas WHERE sequencia = @s",
                New SqlParameter("@s", NovaEntrega("CPED VISUALIZADA " & i, 7D, dia)(0)))
        Next
        Dim f As ConsultaPed = Abre(dia)
        Try
            Dim paginas As Array = Nothing
            AddHandler f.PrintPreviewDialog1.Shown,
                Sub()
                    f.PrintPreviewDialog1.PrintPreviewControl.Refresh()
                    paginas = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.PrintPreviewDialog1.PrintPreviewControl)
                End Sub
            Assert.Equal({"Deseja Imprimir? ", "[DialogForm]", "[PrintPreviewDialog]"}, Responde(DialogResult.No, Nothing, Sub() Formularios.Clica(f.btnImprimir)))
            Assert.Equal(20, f.dgv.RowCount)
            Assert.Equal(2, paginas.Length)
            f.PrintPreviewDialog1.Document.PrintController = New System.Drawing.Printing.StandardPrintController()   ' Mono's preview keeps its own
            Dim texto As String = Impresso(Sub() f.PrintPreviewDialog1.Document.Print())
            Assert.Contains("CPED VISUALIZADA 1" & vbLf, texto)
            Assert.Contains("CPED VISUALIZADA 10", texto)
        Finally
            f.Close()
        End Try
    End Sub

End Class
