Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Users of the program (table Usuarios) and the log of what they did (table Ocorrencias).
''' senha is stored as Login.Crypt text; data is the user's last access, which Login refuses when
''' it is later than today.
''' </summary>
Public Class ClnLogin

    Private _usuario As String
    Private _senha As String
    Private _acesso As String
    Private _codigo As String
    Private _unidade As String
    Private _estatus As String
    Private _ocorrencia As String

    Public Property Usuario() As String
        Get
            Return _usuario
        End Get
        Set(ByVal value As String)
            _usuario = value
        End Set
    End Property

    Public Property Senha() As String
        Get
            Return _senha
        End Get
        Set(ByVal value As String)
            _senha = value
        End Set
    End Property

    ''' <summary>
    ''' Access level as text ("1".."7"); stored as an int.
    ''' </summary>
    Public Property Acesso() As String
        Get
            Return _acesso
        End Get
        Set(ByVal value As String)
            _acesso = value
        End Set
    End Property

    ''' <summary>
    ''' User code (cod_usu).
    ''' </summary>
    Public Property Codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property

    Public Property Unidade() As String
        Get
            Return _unidade
        End Get
        Set(ByVal value As String)
            _unidade = value
        End Set
    End Property

    Public Property Estatus() As String
        Get
            Return _estatus
        End Get
        Set(ByVal value As String)
            _estatus = value
        End Set
    End Property

    Public Property Ocorrencia() As String
        Get
            Return _ocorrencia
        End Get
        Set(ByVal value As String)
            _ocorrencia = value
        End Set
    End Property

    ''' <summary>
    ''' The user row for a login: login, senha, acesso, data (last access) and the rest.
    ''' </summary>
    Public Function PesquisaUsuario(ByVal login As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_usu, login, senha, acesso, data, unidade, estatus ")
        strSQL.Append(" FROM Usuarios WHERE login = @login")

        Dim lObjBanco As New ClConBanco
        PesquisaUsuario = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@login", ClConBanco.Texto(login)))

    End Function

    ''' <summary>
    ''' Records now as the last access of Usuario. Login calls it after a good password and date.
    ''' </summary>
    Public Sub Alterar()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Usuarios SET data = @data ")
        strSQL.Append(" WHERE login = @login")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@data", Date.Now), ClConBanco.Par("@login", ClConBanco.Texto(_usuario)))

    End Sub

    ''' <summary>
    ''' Every user, for the Usuarios grid. Position matters: 0 login, 2 codigo, 4 acesso. The
    ''' password is not listed.
    ''' </summary>
    Public Function Lista(ByVal descricao As String) As DataSet

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT login, data, cod_usu AS codigo, estatus, acesso ")
        strSQL.Append(" FROM Usuarios ORDER BY login")

        Dim lObjBanco As New ClConBanco
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString)

    End Function

    ''' <summary>
    ''' The user row for a user code.
    ''' </summary>
    Public Function ListarUsuario(ByVal codigo As String) As SqlDataReader

        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_usu, login, acesso, data, unidade, estatus ")
        strSQL.Append(" FROM Usuarios WHERE cod_usu = @codigo")

        Dim lObjBanco As New ClConBanco
        ListarUsuario = lObjBanco.RetornaDataReader(strSQL.ToString, ClConBanco.Par("@codigo", Integer.Parse(Trim(codigo))))

    End Function

    ''' <summary>
    ''' Inserts a user. data starts as now, so the new user can log in today.
    ''' </summary>
    Public Sub Gravar()

        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Usuarios (login, senha, acesso, unidade, estatus, data) ")
        strSQL.Append(" VALUES (@login, @senha, @acesso, @unidade, @estatus, @data)")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@login", ClConBanco.Texto(_usuario)), _
            ClConBanco.Par("@senha", ClConBanco.Texto(_senha)), _
            ClConBanco.Par("@acesso", Integer.Parse(Trim(_acesso))), _
            ClConBanco.Par("@unidade", ClConBanco.Texto(_unidade)), _
            ClConBanco.Par("@estatus", ClConBanco.Texto(_estatus)), _
            ClConBanco.Par("@data", Date.Now))

    End Sub

    ''' <summary>
    ''' Deletes the user with that code.
    ''' </summary>
    Public Sub Excluir(ByVal codigo As String)

        Dim strSQL As New StringBuilder
        strSQL.Append(" DELETE FROM Usuarios WHERE cod_usu = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, ClConBanco.Par("@codigo", Integer.Parse(Trim(codigo))))

    End Sub

    ''' <summary>
    ''' Sets Acesso on the user Codigo. Text that is not a number (Cancel gives "") throws and
    ''' changes nothing.
    ''' </summary>
    Public Sub AlterarAce()

        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Usuarios SET acesso = @acesso ")
        strSQL.Append(" WHERE cod_usu = @codigo")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@acesso", Integer.Parse(Trim(_acesso))), _
            ClConBanco.Par("@codigo", Integer.Parse(Trim(_codigo))))

    End Sub

    ''' <summary>
    ''' Logs Ocorrencia under Usuario with the current date and time.
    ''' </summary>
    Public Sub GravOcorrencia()

        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Ocorrencias (usuario, ocorrencia, data) ")
        strSQL.Append(" VALUES (@usuario, @ocorrencia, @data)")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, _
            ClConBanco.Par("@usuario", ClConBanco.Texto(_usuario)), _
            ClConBanco.Par("@ocorrencia", ClConBanco.Texto(_ocorrencia)), _
            ClConBanco.Par("@data", Date.Now))

    End Sub

End Class
