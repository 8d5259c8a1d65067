Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Login jobs, through Login's own OK button as a user presses it.</summary>
<Collection("Banco")>
Public Class LoginTestes

    Private Shared Sub NovoUsuario(ByVal usuario As String, ByVal senha As String, ByVal data As Date)
        Executa("DELETE FROM Usuarios WHERE login = @login; INSERT INTO Usuarios (login, senha, acesso, data) VALUES (@login, @senha, 5, @data)",
            New SqlParameter("@login", usuario), New SqlParameter("@senha", Formularios.Login.Crypt(senha)), New SqlParameter("@data", data))
    End Sub

    Private Shared Function Entra(ByVal usuario As String, ByVal senha As String) As List(Of String)
        Formularios.Login.UsernameTextBox.Text = usuario
        Formularios.Login.PasswordTextBox.Text = senha
        Return Responde(DialogResult.Cancel, Nothing, Sub() Formularios.Clica(Formularios.Login.btnOk))
    End Function

    <Fact>
    Public Sub UsuarioEntraEPrincipalAbre()
        NovoUsuario("ana", "abc123", Date.Today)
        Assert.Empty(Entra("ana", "abc123"))
        Assert.True(Formularios.Principal.Visible)
        Assert.Equal("ana", Formularios.Principal.ToolStripStatusLabel3.Text)
        Assert.NotNull(Formularios.Principal.dgvPedidos.DataSource)
        Formularios.Principal.Hide()
    End Sub

    <Fact>
    Public Sub SenhaErradaRecusada()
        NovoUsuario("bia", "abc123", Date.Today)
        Formularios.Principal.Hide()
        Assert.Equal({"Senha Inválidos ou Usuário sem permissão de acesso ao Sistema..!"}, Entra("bia", "abc124"))
        Assert.False(Formularios.Principal.Visible)
    End Sub

    <Fact>
    Public Sub UltimoAcessoDepoisDeHojeRecusado()
        NovoUsuario("caio", "abc123", Date.Today.AddDays(1))
        Formularios.Principal.Hide()
        Assert.Equal({"Senha Inválidos ou Usuário sem permissão de acesso ao Sistema..!"}, Entra("caio", "abc123"))
        Assert.False(Formularios.Principal.Visible)
    End Sub

    ''' <summary>The support (level 10) and maintenance (data wipe) logins take their password from
    ''' Acessos.txt, with the month and 01 / del after it; an empty line turns that login off.</summary>
    <Fact>
    Public Sub SenhasDeSuporteEManutencaoVemDeAcessos()
        Dim mes As String = Date.Now.Month.ToString
        Formularios.Principal.Hide()
        Try
            Formularios.Login.wSenhaSuporte = "SUP"
            Formularios.Login.wSenhaManutencao = "MAN"
            Assert.Empty(Entra("tecnico", "SUP" & mes & "01"))
            Assert.True(Formularios.Principal.Visible)
            Assert.Equal("10", Formularios.Login.wAcesso)
            Formularios.Principal.Hide()
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("tecnico", "SENHA_SUPORTE" & mes & "01"))
            Formularios.Login.UsernameTextBox.Text = "fim"
            Formularios.Login.PasswordTextBox.Text = "MAN" & mes & "del"
            Assert.Equal({"Confirma Eliminar Registros do BD? "}, Responde(DialogResult.No, Nothing, Sub() Formularios.Clica(Formularios.Login.btnOk)))
            Formularios.Login.wSenhaSuporte = ""
            Formularios.Login.wSenhaManutencao = ""
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("tecnico", mes & "01"))
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("fim", mes & "del"))
            Assert.False(Formularios.Principal.Visible)
        Finally
            Formularios.Principal.Close()
            Formularios.Login.wSenhaSuporte = ""
            Formularios.Login.wSenhaManutencao = ""
        End Try
    End Sub
End Class
