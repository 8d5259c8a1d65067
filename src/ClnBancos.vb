Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Bank and cash sheet postings (table FolhaCaixa).
''' </summary>
Public Class ClnBancos

    ''' <summary>
    ''' Every value is kept as text until GraLancFolhaCaixa converts it, so a bad date or amount
    ''' only fails when the posting is written, not when the property is set.
    ''' </summary>
    Private _Registro As String
    ''' <summary>
    ''' On the receipt screen, Credito gets the received amount with a dot as decimal separator and
    ''' Debito gets 0. Both pass through ClConBanco.Numero at insert time.
    ''' </summary>
    Private _Credito As String
    Private _Debito As String
    Private _Descricao As String
    Private _Nome As String
    Private _Fator As String
    Private _Usuario As String
    ''' <summary>
    ''' The receipt screen fills Mes and Ano from the month and year of the receipt date. They are
    ''' stored apart from Registro and are trimmed on insert.
    ''' </summary>
    Private _Mes As String
    Private _Ano As String
    ''' <summary>
    ''' When the receipt screen's payment method lookup finds no row, Banco stays "0".
    ''' </summary>
    Private _Banco As String
    Private _Tipo As String

    ''' <summary>
    ''' Registro must be date text that CDate can read in the current culture, because it is only
    ''' converted when the posting is written.
    ''' </summary>
    Public Property Registro() As String
        Get
            Return _Registro
        End Get
        Set(ByVal value As String)
            _Registro = value
        End Set
    End Property

    Public Property Credito() As String
        Get
            Return _Credito
        End Get
        Set(ByVal value As String)
            _Credito = value
        End Set
    End Property

    Public Property Debito() As String
        Get
            Return _Debito
        End Get
        Set(ByVal value As String)
            _Debito = value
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

    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Public Property Fator() As String
        Get
            Return _Fator
        End Get
        Set(ByVal value As String)
            _Fator = value
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property

    Public Property Mes() As String
        Get
            Return _Mes
        End Get
        Set(ByVal value As String)
            _Mes = value
        End Set
    End Property

    Public Property Ano() As String
        Get
            Return _Ano
        End Get
        Set(ByVal value As String)
            _Ano = value
        End Set
    End Property

    Public Property Banco() As String
        Get
            Return _Banco
        End Get
        Set(ByVal value As String)
            _Banco = value
        End Set
    End Property

    Public Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal value As String)
            _Tipo = value
        End Set
    End Property


    ''' <summary>
    ''' Posts one line (credit and/or debit) to the cash sheet of bank Banco, month Mes/Ano.
    ''' </summary>
    Public Sub GraLancFolhaCaixa()

        ' Values go in as SqlParameter objects and are not joined into the SQL text, so quotes in
        ' Descricao or Nome stay part of the data.
        Dim strSQL As System.Text.StringBuilder
        strSQL = New StringBuilder
        strSQL.Append(" INSERT INTO FolhaCaixa ")
        strSQL.Append(" (registro, credito, debito, descricao, nome, fator, usuario, mes, ano, banco, tipo) ")
        strSQL.Append(" VALUES ")
        strSQL.Append(" (@registro, @credito, @debito, @descricao, @nome, @fator, @usuario, @mes, @ano, @banco, @tipo) ")

        ' Each posting opens its own ClConBanco and does not catch errors, so the caller must
        ' handle them. The receipt screen responds with a message asking for a manual bank entry.
        Dim lObjBanco As New ClConBanco
        ' SqlClient matches parameters to placeholders by name. If Registro is not a date, CDate
        ' throws before any command runs.
        lObjBanco.ExecutaComando(strSQL.ToString, _
            New SqlParameter("@registro", CDate(_Registro)), _
            New SqlParameter("@credito", ClConBanco.Numero(_Credito)), _
            New SqlParameter("@debito", ClConBanco.Numero(_Debito)), _
            New SqlParameter("@descricao", _Descricao), _
            New SqlParameter("@nome", _Nome), _
            New SqlParameter("@fator", _Fator), _
            New SqlParameter("@usuario", _Usuario), _
            New SqlParameter("@mes", Trim(_Mes)), _
            New SqlParameter("@ano", Trim(_Ano)), _
            New SqlParameter("@banco", Trim(_Banco)), _
            New SqlParameter("@tipo", _Tipo))

    End Sub

End Class
