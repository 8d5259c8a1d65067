Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Receivables (ContasR, Codigo = customer) and payables (ContasP, Codigo = supplier). Controle
''' "A" is open, "P" paid. Amounts arrive as dot-decimal text, dates as dd/MM/yyyy text.
''' </summary>
Public Class ClnContas

    Private _Sequencia As String
    Private _Data As String
    Private _Valor As String
    Private _Descricao As String
    Private _Codigo As String
    Private _Controle As String
    Private _Obs As String
    Private _ValorPg As String
    Private _DataPg As String
    Private _Documento As String
    Private _TipoDoc As String
    Private _Empresa As String = "0"
    Private _Referencia As String = ""

    Public Property Sequencia() As String
        Get
            Return _Sequencia
        End Get
        Set(ByVal value As String)
            _Sequencia = value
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

    Public Property Valor() As String
        Get
            Return _Valor
        End Get
        Set(ByVal value As String)
            _Valor = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal value As String)
            _Descricao = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    Public Property Controle() As String
        Get
            Return _Controle
        End Get
        Set(ByVal value As String)
            _Controle = value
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

    Public Property ValorPg() As String
        Get
            Return _ValorPg
        End Get
        Set(ByVal value As String)
            _ValorPg = value
        End Set
    End Property

    Public Property DataPg() As String
        Get
            Return _DataPg
        End Get
        Set(ByVal value As String)
            _DataPg = value
        End Set
    End Property

    Public Property Documento() As String
        Get
            Return _Documento
        End Get
        Set(ByVal value As String)
            _Documento = value
        End Set
    End Property

    Public Property TipoDoc() As String
        Get
            Return _TipoDoc
        End Get
        Set(ByVal value As String)
            _TipoDoc = value
        End Set
    End Property

    Public Property Empresa() As String
        Get
            Return _Empresa
        End Get
        Set(ByVal value As String)
            _Empresa = value
        End Set
    End Property

    Public Property Referencia() As String
        Get
            Return _Referencia
        End Get
        Set(ByVal value As String)
            _Referencia = value
        End Set
    End Property


    ''' <summary>
    ''' Open receivables (controle other than 'P') of customer strCodigo. Columns by position:
    ''' Contrato, Descricao, Data, valor, Meses, Correcao, Sequencia; the screen fills Meses and
    ''' Correcao for overdue items.
    ''' </summary>
    Public Function ListaR(ByVal strCodigo As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT documento AS Contrato, descricao AS Descricao, data AS Data, valor, 0 AS Meses, ")
        strSQL.Append(" valor AS Correcao, sequencia AS Sequencia ")
        strSQL.Append(" FROM ContasR ")
        strSQL.Append(" WHERE codigo = @codigo AND controle <> 'P' ")
        strSQL.Append(" ORDER BY data, sequencia ")

        Dim lObjBanco As New ClConBanco
        ListaR = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@codigo", Trim(strCodigo)))

    End Function

    ''' <summary>
    ''' Paid receivables (controle 'P') of customer strCodigo, last payment first: Pedido,
    ''' Descricao, Data, valor, Pgto, VPgto, Sequencia.
    ''' </summary>
    Public Function ListaR2(ByVal strCodigo As String) As System.Data.DataSet

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" SELECT documento AS Pedido, descricao AS Descricao, data AS Data, valor, datapg AS Pgto, ")
        strSQL.Append(" valorpg AS VPgto, sequencia AS Sequencia ")
        strSQL.Append(" FROM ContasR ")
        strSQL.Append(" WHERE codigo = @codigo AND controle = 'P' ")
        strSQL.Append(" ORDER BY datapg DESC, sequencia DESC ")

        Dim lObjBanco As New ClConBanco
        ListaR2 = lObjBanco.RetornaDataSet(strSQL.ToString, New SqlParameter("@codigo", Trim(strCodigo)))

    End Function

    ''' <summary>
    ''' Inserts a receivable. sequencia is an identity, so the Sequencia property is not written.
    ''' </summary>
    Public Sub GravarCr()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO ContasR ")
        strSQL.Append(" (data, valor, descricao, codigo, controle, obs, valorpg, datapg, documento, tipodoc, empresa, referencia) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@data, @valor, @descricao, @codigo, @controle, @obs, @valorpg, @datapg, @documento, @tipodoc, @empresa, @referencia) ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ParametrosConta())

    End Sub

    ''' <summary>
    ''' Inserts a payable (same columns as GravarCr; Codigo is the supplier).
    ''' </summary>
    Public Sub GravarPg()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO ContasP ")
        strSQL.Append(" (data, valor, descricao, codigo, controle, obs, valorpg, datapg, documento, tipodoc, empresa, referencia) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@data, @valor, @descricao, @codigo, @controle, @obs, @valorpg, @datapg, @documento, @tipodoc, @empresa, @referencia) ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ParametrosConta())

    End Sub

    ''' <summary>
    ''' Records a payment of receivable Sequencia: control, amount paid, payment date and the
    ''' payment form in obs.
    ''' </summary>
    Public Sub AlterarCr()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE ContasR SET controle = @controle, valorpg = @valorpg, datapg = @datapg, obs = @obs ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@controle", _Controle), _
            New SqlParameter("@valorpg", ClConBanco.Numero(_ValorPg)), _
            New SqlParameter("@datapg", CDate(_DataPg)), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

    ''' <summary>
    ''' One of several receivables paid at once, with more received than its value: it is paid
    ''' at its own value (Valor); ValorPg then holds the whole amount still to share out.
    ''' </summary>
    Public Sub AlterarCrMult()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE ContasR SET controle = @controle, valorpg = @valorpg, datapg = @datapg, obs = @obs ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@controle", _Controle), _
            New SqlParameter("@valorpg", ClConBanco.Numero(_Valor)), _
            New SqlParameter("@datapg", CDate(_DataPg)), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Reopens paid receivable Sequencia: control, obs, value (the amount that had been paid),
    ''' amount paid and payment date as given.
    ''' </summary>
    Public Sub AlterarCrVolta()

        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" UPDATE ContasR SET controle = @controle, obs = @obs, valor = @valor, valorpg = @valorpg, datapg = @datapg ")
        strSQL.Append(" WHERE sequencia = @sequencia ")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@controle", _Controle), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@valor", ClConBanco.Numero(_Valor)), _
            New SqlParameter("@valorpg", ClConBanco.Numero(_ValorPg)), _
            New SqlParameter("@datapg", CDate(_DataPg)), _
            New SqlParameter("@sequencia", Trim(_Sequencia)))

    End Sub

    ''' <summary>
    ''' Values for the INSERT of GravarCr and GravarPg.
    ''' </summary>
    Private Function ParametrosConta() As SqlParameter()
        Return New SqlParameter() { _
            New SqlParameter("@data", CDate(_Data)), _
            New SqlParameter("@valor", ClConBanco.Numero(_Valor)), _
            New SqlParameter("@descricao", _Descricao), _
            New SqlParameter("@codigo", Trim(_Codigo)), _
            New SqlParameter("@controle", _Controle), _
            New SqlParameter("@obs", _Obs), _
            New SqlParameter("@valorpg", ClConBanco.Numero(_ValorPg)), _
            New SqlParameter("@datapg", CDate(_DataPg)), _
            New SqlParameter("@documento", _Documento), _
            New SqlParameter("@tipodoc", _TipoDoc), _
            New SqlParameter("@empresa", Trim(_Empresa)), _
            New SqlParameter("@referencia", _Referencia)}
    End Function

End Class
