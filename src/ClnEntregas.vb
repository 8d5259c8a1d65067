Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Deliveries of order items (table Entregas): scheduled (estatus " ") or done ("/"). Sequencia
''' is the delivery key, SeqPed the order item (Det_Pedido.sequencia).
''' </summary>
Public Class ClnEntregas

    Private _Sequencia As String
    Private _Estatus As String
    Private _Data As String
    Private _NumPedido As String
    Private _Qtd As String
    Private _cod_pro As String
    Private _Motorista As String
    Private _Obs As String
    Private _ObsStatus As String
    Private _SeqPed As String
    Private _Ordem As String

    Public Property Sequencia() As String
        Get
            Return _Sequencia
        End Get
        Set(ByVal value As String)
            _Sequencia = value
        End Set
    End Property

    Public Property Estatus() As String
        Get
            Return _Estatus
        End Get
        Set(ByVal value As String)
            _Estatus = value
        End Set
    End Property

    Public Property Data() As String
        Get
            Return _Data
        End Get
        Set(ByVal value As String)
            _Data = value
        End Set
    End Property

    Public Property NumPedido() As String
        Get
            Return _NumPedido
        End Get
        Set(ByVal value As String)
            _NumPedido = value
        End Set
    End Property

    Public Property Qtd() As String
        Get
            Return _Qtd
        End Get
        Set(ByVal value As String)
            _Qtd = value
        End Set
    End Property

    Public Property cod_pro() As String
        Get
            Return _cod_pro
        End Get
        Set(ByVal value As String)
            _cod_pro = value
        End Set
    End Property

    Public Property Motorista() As String
        Get
            Return _Motorista
        End Get
        Set(ByVal value As String)
            _Motorista = value
        End Set
    End Property

    Public Property Obs() As String
        Get
            Return _Obs
        End Get
        Set(ByVal value As String)
            _Obs = value
        End Set
    End Property

    Public Property ObsStatus() As String
        Get
            Return _ObsStatus
        End Get
        Set(ByVal value As String)
            _ObsStatus = value
        End Set
    End Property

    Public Property SeqPed() As String
        Get
            Return _SeqPed
        End Get
        Set(ByVal value As String)
            _SeqPed = value
        End Set
    End Property

    Public Property Ordem() As String
        Get
            Return _Ordem
        End Get
        Set(ByVal value As String)
            _Ordem = value
        End Set
    End Property


    ''' <summary>
    ''' Inserts a delivery (scheduled " " or done "/"). sequencia is an identity, so the
    ''' Sequencia property is not written.
    ''' </summary>
    Public Sub Gravar()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO Entregas ")
        strSQL.Append(" (estatus, data, numpedido, qtd, cod_pro, motorista, obs, obsstatus, seqped, ordem) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@estatus, @data, @numpedido, @qtd, @cod_pro, @motorista, @obs, @obsstatus, @seqped, @ordem) ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@estatus", _Estatus), _
            New SqlParameter("@data", CDate(_Data)), _
            New SqlParameter("@numpedido", Trim(_NumPedido)), _
            New SqlParameter("@qtd", ClConBanco.Numero(_Qtd)), _
            New SqlParameter("@cod_pro", Trim(_cod_pro)), _
            New SqlParameter("@motorista", _Motorista), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@obsstatus", _ObsStatus), _
            New SqlParameter("@seqped", Trim(_SeqPed)), _
            New SqlParameter("@ordem", Trim(_Ordem)))

    End Sub

    ''' <summary>
    ''' Deletes every delivery of one order item; the argument is the item sequence (seqped), as
    ''' ListaEntrega returns it in column 7.
    ''' </summary>
    Public Sub Excluir(ByVal strSeqPed As String)

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" DELETE FROM Entregas ")
        strSQL.Append(" WHERE seqped = @seqped ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@seqped", Trim(strSeqPed)))

    End Sub

    ''' <summary>
    ''' Deliveries already made ("/": picked up or delivered) of an order, for the order screen.
    ''' Columns by position: Data, pedido, descricao, qtd, obs, motorista, st, seqped (the item
    ''' sequence, used to delete the deliveries and to give the quantity back to the item), cod_pro.
    ''' </summary>
    Public Function ListaEntrega(ByVal strNumPedido As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Entregas.data AS Data, Entregas.numpedido AS pedido, ISNULL(Produtos.descricao, '') AS descricao, ")
        strSQL.Append(" Entregas.qtd, Entregas.obs, Entregas.motorista, Entregas.estatus AS st, Entregas.seqped, Entregas.cod_pro ")
        strSQL.Append(" FROM Entregas LEFT JOIN Produtos ON Produtos.codigo = Entregas.cod_pro ")
        strSQL.Append(" WHERE Entregas.numpedido = @numpedido AND Entregas.estatus = '/' ")
        strSQL.Append(" ORDER BY Entregas.data, Entregas.sequencia ")

        Dim lObjBanco As New ClConBanco
        ListaEntrega = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@numpedido", Trim(strNumPedido)))

    End Function

    ''' <summary>
    ''' Every delivery of an order, for the main window: Data, descricao, qtd, motorista, st.
    ''' </summary>
    Public Function LstEnt(ByVal strNumPedido As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT Entregas.data AS Data, ISNULL(Produtos.descricao, '') AS descricao, Entregas.qtd, ")
        strSQL.Append(" Entregas.motorista, Entregas.estatus AS st ")
        strSQL.Append(" FROM Entregas LEFT JOIN Produtos ON Produtos.codigo = Entregas.cod_pro ")
        strSQL.Append(" WHERE Entregas.numpedido = @numpedido ")
        strSQL.Append(" ORDER BY Entregas.data, Entregas.sequencia ")

        Dim lObjBanco As New ClConBanco
        LstEnt = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@numpedido", Trim(strNumPedido)))

    End Function

    ''' <summary>
    ''' Every delivery of an order for the e-mail: seqped, qtd, motorista, data.
    ''' </summary>
    Public Function ListEntregas(ByVal strNumPedido As String) As System.Data.SqlClient.SqlDataReader

        Dim strSQL As String = _
        "select seqped, qtd, motorista, data from Entregas where numpedido = @numpedido order by data, sequencia"

        Dim lObjBanco As New ClConBanco
        ListEntregas = lObjBanco.RetornaDataReader(strSQL, New SqlParameter("@numpedido", Trim(strNumPedido)))

    End Function

    ''' <summary>
    ''' A pickup made from the order screen lowers what is left to deliver of item SeqPed of order
    ''' NumPedido by Qtd.
    ''' </summary>
    Public Sub BxPedido()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Det_Pedido SET qtdent = qtdent + @qtd ")
        strSQL.Append(" WHERE numpedido = @numpedido AND sequencia = @seqped ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@qtd", ClConBanco.Numero(_Qtd)), _
            New SqlParameter("@numpedido", Trim(_NumPedido)), _
            New SqlParameter("@seqped", Trim(_SeqPed)))

    End Sub

    ''' <summary>
    ''' A delivery confirmed on the schedule screen adds Qtd to the delivered quantity of item
    ''' SeqPed (the caller knows no order number; the item sequence is unique).
    ''' </summary>
    Public Sub BxPedido2()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Det_Pedido SET qtdent = qtdent + @qtd ")
        strSQL.Append(" WHERE sequencia = @seqped ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@qtd", ClConBanco.Numero(_Qtd)), _
            New SqlParameter("@seqped", Trim(_SeqPed)))

    End Sub

    ''' <summary>
    ''' Confirms delivery Sequencia: status, date, quantity (a partial confirmation lowers it),
    ''' driver, notes and order.
    ''' </summary>
    Public Sub AltBaixa()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Entregas SET ")
        strSQL.Append(" estatus = @estatus, data = @data, qtd = @qtd, motorista = @motorista, ")
        strSQL.Append(" obs = @obs, obsstatus = @obsstatus, ordem = @ordem ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@estatus", _Estatus), _
            New SqlParameter("@data", CDate(_Data)), _
            New SqlParameter("@qtd", ClConBanco.Numero(_Qtd)), _
            New SqlParameter("@motorista", _Motorista), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@obsstatus", _ObsStatus), _
            New SqlParameter("@ordem", Trim(_Ordem)), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Saves the note of delivery Sequencia.
    ''' </summary>
    Public Sub AltBaixa2()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Entregas SET obs = @obs, obsstatus = @obsstatus ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@obsstatus", _ObsStatus), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Moves delivery Sequencia to the date in Data.
    ''' </summary>
    Public Sub ReprogramarDat()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE Entregas SET data = @data ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@data", CDate(_Data)), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

End Class
