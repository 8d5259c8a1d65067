Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Login jobs, through Login's own OK button as a user presses it.</summary>
<Collection("Banco")>
Public Class LoginTestes

    ''' <summary>
    ''' Deleting the login first lets the test run again without a duplicate. The password is stored
    ''' through Login.Crypt, which the login check must match, with access level 5 and data as the
    ''' last access.
    ''' </summary>
    Private Shared Sub NovoUsuario(ByVal usuario As String, ByVal senha As String, ByVal data As Date)
        Executa("DELETE FROM Usuarios WHERE login = @login; INSERT INTO Usuarios (login, senha, acesso, data) VALUES (@login, @senha, 5, @data)",
            New SqlParameter("@login", usuario), New SqlParameter("@senha", Formularios.Login.Crypt(senha)), New SqlParameter("@data", data))
    End Sub

    ''' <summary>
    ''' Fills Login's two boxes and presses OK, answering Cancel to any box. An empty list means the
    ''' login went through without any message.
    ''' </summary>
    Private Shared Function Entra(ByVal usuario As String, ByVal senha As String) As List(Of String)
        Formularios.Login.UsernameTextBox.Text = usuario
        Formularios.Login.PasswordTextBox.Text = senha
        Return Responde(DialogResult.Cancel, Nothing, Sub() Formularios.Clica(Formularios.Login.btnOk))
    End Function

    <Fact>
    Public Sub UsuarioEntraEPrincipalAbre()
        ' Today as the last access is accepted; UltimoAcessoDepoisDeHojeRecusado shows that a date
        ' after today is refused.
        NovoUsuario("ana", "abc123", Date.Today)
        Assert.Empty(Entra("ana", "abc123"))
        Assert.True(Formularios.Principal.Visible)
        Assert.Equal("ana", Formularios.Principal.ToolStripStatusLabel3.Text)
        Assert.NotNull(Formularios.Principal.dgvPedidos.DataSource)
        ' Principal is a shared default form, so later tests hide it first and then read Visible
        ' to tell whether a login opened it.
        Formularios.Principal.Hide()
    End Sub

    <Fact>
    Public Sub SenhaErradaRecusada()
        NovoUsuario("bia", "abc123", Date.Today)
        Formularios.Principal.Hide()
        ' A password one character off gets the same text as a last access in the future, so the
        ' message does not tell which check failed.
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
        ' The month has no leading zero, so in March the support password is "SUP301" and the
        ' maintenance password is "MAN3del".
        Dim mes As String = Date.Now.Month.ToString
        Formularios.Principal.Hide()
        Try
            Formularios.Login.wSenhaSuporte = "SUP"
            Formularios.Login.wSenhaManutencao = "MAN"
            ' A successful support login opens Principal and leaves "10" in wAcesso.
            Assert.Empty(Entra("tecnico", "SUP" & mes & "01"))
            Assert.True(Formularios.Principal.Visible)
            Assert.Equal("10", Formularios.Login.wAcesso)
            Formularios.Principal.Hide()
            ' Once wSenhaSuporte holds another value, the literal text no longer matches; the
            ' login falls through to the user table, where "tecnico" is unknown.
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("tecnico", "SENHA_SUPORTE" & mes & "01"))
            Formularios.Login.UsernameTextBox.Text = "fim"
            Formularios.Login.PasswordTextBox.Text = "MAN" & mes & "del"
            ' Answering No to the wipe question keeps the data; only the question is raised.
            Assert.Equal({"Confirma Eliminar Registros do BD? "}, Responde(DialogResult.No, Nothing, Sub() Formularios.Clica(Formularios.Login.btnOk)))
            Formularios.Login.wSenhaSuporte = ""
            Formularios.Login.wSenhaManutencao = ""
            ' With both values empty, the bare month plus "01" or "del" matches neither special
            ' login, which shows that an empty line turns them off.
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("tecnico", mes & "01"))
            Assert.Equal({"Usuário não Cadastrado..!!!"}, Entra("fim", mes & "del"))
            Assert.False(Formularios.Principal.Visible)
        Finally
            ' Principal is closed rather than hidden, and both passwords are emptied, so no later
            ' test starts with them set.
            Formularios.Principal.Close()
            Formularios.Login.wSenhaSuporte = ""
            Formularios.Login.wSenhaManutencao = ""
        End Try
    End Sub

    ''' <summary>When the server fails, the one typed in its place serves the login and stays the
    ''' connection after it, with the program's database.</summary>
    <Fact>
    Public Sub ServidorInformadoDepoisDaFalhaFica()
        Dim linha1 As String = Formularios.Login.wLinha1
        Dim conexao As String = Formularios.Login.wcxbanco
        ' A unique folder under the temp path keeps this server's files apart from other runs;
        ' Finally deletes it.
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "privovia-1433-" & Guid.NewGuid.ToString("N"))
        ' A SQL Server process is started on port 1433 from the program's DB_Eventos.sql script,
        ' with "listening" passed to Inicia along with it.
        Dim servidor As Process = Inicia(Dotnet("SqlServer", String.Format("1433 ""{0}"" ""{1}""", pasta, Path.Combine(Raiz, "src", "Banco", "DB_Eventos.sql"))), "listening")
        Try
            ' The user is created on the started server, so the login below can succeed only
            ' against it.
            Formularios.Login.wcxbanco = "Server=127.0.0.1,1433;Initial Catalog=DB_Eventos;" & Formularios.Login.wAcessoBanco
            NovoUsuario("davi", "abc123", Date.Today)
            ' Port 1 points the first attempt at no server, which raises the failure message and
            ' the box that asks for another server.
            Formularios.Login.wLinha1 = "127.0.0.1,1;Initial Catalog=DB_Eventos;"
            Formularios.Login.wcxbanco = "Server=" & Formularios.Login.wLinha1 & Formularios.Login.wAcessoBanco
            Formularios.Principal.Hide()
            Formularios.Login.UsernameTextBox.Text = "davi"
            Formularios.Login.PasswordTextBox.Text = "abc123"
            Assert.Equal({"Falha ao Estabelecer Conexão.."}, Responde(DialogResult.OK, "127.0.0.1", Sub() Formularios.Clica(Formularios.Login.btnOk)))
            ' The second press needs no answer, which shows that the typed server replaced the
            ' failed line.
            Assert.Empty(Entra("davi", "abc123"))
            Assert.True(Formularios.Principal.Visible)
            ' The kept string is in the "Data Source=" form with port 1433 and DB_Eventos, not the
            ' port-1 line set above.
            Assert.StartsWith("Data Source=127.0.0.1,1433;Initial Catalog=DB_Eventos;", Formularios.Login.wcxbanco)
        Finally
            ' wLinha1 and wcxbanco go back before the server is stopped and its folder removed, so
            ' other tests return to their own database.
            Formularios.Principal.Close()
            Formularios.Login.wLinha1 = linha1
            Formularios.Login.wcxbanco = conexao
            servidor.Kill()
            servidor.WaitForExit()
            Directory.Delete(pasta, True)
        End Try
    End Sub

    ''' <summary>Login_Load on the server machine: the printer port file replaces the default, the
    ''' connection's login comes from Acessos.txt, and a company table without a row is no error.</summary>
    <Fact>
    Public Sub CarregaArquivosNoServidor()
        Dim pasta As String = Application.StartupPath
        Dim antes As String() = Directory.GetFiles(pasta)
        Dim acessos As String = File.ReadAllText(Path.Combine(pasta, "Acessos.txt"))
        Dim banco As String = File.ReadAllText(Path.Combine(pasta, "Banco.txt"))
        Dim conexao As String = Formularios.Login.wcxbanco
        Dim acessosAntes As String() = {Formularios.Login.wAcessoBanco, Formularios.Login.wUsuarioFTP, Formularios.Login.wSenhaFTP}
        ' The server part of wLinha1, before its first ";", is reused so the load reaches the same
        ' server under another catalog.
        Dim servidor As String = Formularios.Login.wLinha1.Split(";"c)(0)
        Dim f As New Login
        Try
            ' The port file must replace the default port. The Acessos.txt line must become the
            ' connection's login, and Banco.txt names the DB_SemEmpresa catalog.
            File.WriteAllText(Path.Combine(pasta, "PortaImpre.Prn"), "COM2" & vbNewLine)
            File.WriteAllText(Path.Combine(pasta, "Acessos.txt"), "user id=loja;pwd=outra" & vbNewLine)
            File.WriteAllText(Path.Combine(pasta, "Banco.txt"), servidor & ";Initial Catalog=DB_SemEmpresa;" & vbNewLine)
            Formularios.Login.wcxbanco = "Server=" & servidor & ";Initial Catalog=DB_SemEmpresa;" & Formularios.Login.wAcessoBanco
            ' With Empresa emptied, the load finds no company row; wEmpreCVSAT is then expected to
            ' be empty rather than the load failing.
            Executa("DELETE FROM Empresa")
            ' OnLoad is raised on the separate Login instance f, while Responde answers OK to any
            ' box the load shows.
            Responde(DialogResult.OK, Nothing, Sub() Dispara(f, "OnLoad"))
            Assert.Equal("COM2", f.wPortaImpressora)
            ' The expected string is "Server=" plus the Banco.txt line plus the Acessos.txt line,
            ' with their trailing newlines gone.
            Assert.Equal("Server=" & servidor & ";Initial Catalog=DB_SemEmpresa;user id=loja;pwd=outra", Formularios.Login.wcxbanco)
            Assert.Equal("", f.wEmpreCVSAT)
        Finally
            f.Dispose()
            File.WriteAllText(Path.Combine(pasta, "Acessos.txt"), acessos)
            File.WriteAllText(Path.Combine(pasta, "Banco.txt"), banco)
            ' Files not in the listing taken at the start are deleted, so whatever the load or
            ' this test created does not stay in the startup folder.
            For Each novo As String In Directory.GetFiles(pasta).Except(antes)
                File.Delete(novo)
            Next
            ' The shared Login fields that the load overwrote are restored from the copies kept at
            ' the start.
            Formularios.Login.wcxbanco = conexao
            Formularios.Login.wAcessoBanco = acessosAntes(0)
            Formularios.Login.wUsuarioFTP = acessosAntes(1)
            Formularios.Login.wSenhaFTP = acessosAntes(2)
        End Try
    End Sub
End Class
