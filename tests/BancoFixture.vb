Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the SQL Server stand-in on a free port with a fresh data folder made from the schema
''' script, and points the program's connection (Login.wLinha1 / Login.wcxbanco) at it, as
''' Login_Load does with Banco.txt and Acessos.txt.
''' </summary>
Public Class BancoFixture
    Implements IDisposable

    Private ReadOnly servidor As Process
    Public ReadOnly Pasta As String

    Public Sub New()
        Dim porta As Integer = PortaLivre()
        Pasta = Path.Combine(Path.GetTempPath(), "privovia-testes-" & Guid.NewGuid.ToString("N"))
        servidor = Inicia(Dotnet("SqlServer", String.Format("{0} ""{1}"" ""{2}""", porta, Pasta, Path.Combine(Raiz, "src", "Banco", "DB_Eventos.sql"))), "listening")
        Try
            Formularios.Login.wLinha1 = "127.0.0.1," & porta & ";Initial Catalog=DB_Eventos;"
            Formularios.Login.wAcessoBanco = "user id=sa;pwd=SENHA_SA"
            Formularios.Login.wcxbanco = "Server=" & Formularios.Login.wLinha1 & Formularios.Login.wAcessoBanco
        Catch
            ' Dispose does not run when the constructor throws: stop the stand-in here.
            servidor.Kill()
            Throw
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servidor.Kill()
        servidor.WaitForExit()
    End Sub
End Class

''' <summary>
''' The outside parties the program reaches, for the whole run: the mail stand-in (messages in
''' Servidores.Correio, port Servidores.PortaSmtp), the CEP service stand-in (named in http_proxy,
''' as start.sh does) and the FTP server (pyftpdlib on 127.0.0.1:21, its files in Servidores.Ftp, its
''' user and password the program's, as Acessos.txt names them).
''' </summary>
Public Class ServidoresFixture
    Implements IDisposable

    Private ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), "privovia-servidores-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly servidores As New List(Of Process)

    Public Sub New()
        Try
            Correio = Path.Combine(pasta, "correio")
            PortaSmtp = PortaLivre()
            Dim certificado As String = Path.Combine(Raiz, "stubs", "Smtp", "bin", "localhost")
            Dim smtp As ProcessStartInfo = Dotnet("Smtp", String.Format("{0} ""{1}"" ""{2}.pem"" ""{2}.key""", PortaSmtp, Correio, certificado))
            smtp.EnvironmentVariables("OPENSSL_CONF") = Path.Combine(Raiz, "stubs", "Smtp", "openssl.cnf")
            servidores.Add(Inicia(smtp, "listening"))
            Dim portaCep As Integer = PortaLivre()
            servidores.Add(Inicia(Dotnet("Cep", String.Format("{0} ""{1}""", portaCep, Path.Combine(Raiz, "stubs", "Cep", "ceps.txt"))), "listening"))
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & portaCep & "/")
            Ftp = Path.Combine(pasta, "ftp")
            Directory.CreateDirectory(Path.Combine(Ftp, "NFe"))
            servidores.Add(Inicia(New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p 21 -w -d ""{0}"" -u USUARIO_FTP -P SENHA_FTP", Ftp)), "starting FTP server"))
            Formularios.Login.wUsuarioFTP = "USUARIO_FTP"
            Formularios.Login.wSenhaFTP = "SENHA_FTP"
        Catch
            Dispose()   ' Dispose does not run when the constructor throws
            Throw
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each servidor As Process In servidores.Where(Function(p) Not p.HasExited)
            servidor.Kill()
            servidor.WaitForExit()
        Next
        If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
    End Sub
End Class

<CollectionDefinition("Banco")>
Public Class BancoColecao
    Implements ICollectionFixture(Of BancoFixture), ICollectionFixture(Of ServidoresFixture)
End Class

''' <summary>The checkout and the stand-ins of stubs/, started as the tests need them.</summary>
Public Module Servidores
    Public ReadOnly Raiz As String = AchaRaiz()
    Public Correio, Ftp As String
    Public PortaSmtp As Integer

    Private Function AchaRaiz() As String
        AchaRaiz = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(AchaRaiz, "stubs", "SqlServer"))
            AchaRaiz = Path.GetDirectoryName(AchaRaiz.TrimEnd(Path.DirectorySeparatorChar))
        Loop
    End Function

    Public Function PortaLivre() As Integer
        Dim escuta As New TcpListener(IPAddress.Loopback, 0)
        escuta.Start()
        PortaLivre = CType(escuta.LocalEndpoint, IPEndPoint).Port
        escuta.Stop()
    End Function

    ''' <summary>A stand-in of stubs/ (VB on .NET 10), as built by tests/run.sh.</summary>
    Public Function Dotnet(ByVal nome As String, ByVal argumentos As String) As ProcessStartInfo
        Return New ProcessStartInfo("dotnet", String.Format("""{0}"" {1}", Path.Combine(Raiz, "stubs", nome, "bin", "Debug", "net10.0", nome & ".dll"), argumentos))
    End Function

    ''' <summary>Starts a server and waits until a line of its output holds pronto; the output is read
    ''' to the end, so the server never blocks on it.</summary>
    Public Function Inicia(ByVal inicio As ProcessStartInfo, ByVal pronto As String) As Process
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        inicio.RedirectStandardError = True
        Dim visto As New Threading.ManualResetEventSlim
        Dim servidor As Process = Process.Start(inicio)
        Dim le As DataReceivedEventHandler = Sub(s, e) If e.Data IsNot Nothing AndAlso e.Data.Contains(pronto) Then visto.Set()
        AddHandler servidor.OutputDataReceived, le
        AddHandler servidor.ErrorDataReceived, le
        servidor.BeginOutputReadLine()
        servidor.BeginErrorReadLine()
        Do Until visto.Wait(100)
            If servidor.HasExited Then Throw New InvalidOperationException(inicio.FileName & " " & inicio.Arguments & " stopped")
        Loop
        Return servidor
    End Function

    ''' <summary>Runs the action and returns the message it leaves with the mail stand-in, decoded: the
    ''' headers, then each part's headers and its body in its own charset (attachments too).</summary>
    Public Function Mensagem(ByVal acao As Action) As String
        Dim antes As String() = If(Directory.Exists(Correio), Directory.GetFiles(Correio, "*.eml"), {})
        acao()
        Return Decodifica(File.ReadAllText(Directory.GetFiles(Correio, "*.eml").Except(antes).Single(), Text.Encoding.GetEncoding("ISO-8859-1")))
    End Function

    Private Function Decodifica(ByVal mime As String) As String
        Dim corte As Integer = mime.IndexOf(vbCrLf & vbCrLf)
        Dim cabecalho As String = Regex.Replace(mime.Substring(0, corte), "=\?([^?]+)\?[Qq]\?([^?]*)\?=",
            Function(m) Text.Encoding.GetEncoding(m.Groups(1).Value).GetString(Imprimivel(m.Groups(2).Value.Replace("_", " "))))
        Dim corpo As String = mime.Substring(corte + 4)
        Dim limite As Match = Regex.Match(cabecalho, "boundary=""?([^"";\r\n]+)")
        If limite.Success Then
            Return cabecalho & vbCrLf & String.Join(vbCrLf, corpo.Split({"--" & limite.Groups(1).Value}, StringSplitOptions.None).
                Where(Function(p) p.Contains(vbCrLf & vbCrLf)).Select(Function(p) Decodifica(p.TrimStart())))
        End If
        Dim bytes As Byte() = Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(corpo)
        If Regex.IsMatch(cabecalho, "transfer-encoding: base64", RegexOptions.IgnoreCase) Then bytes = Convert.FromBase64String(corpo)
        If Regex.IsMatch(cabecalho, "transfer-encoding: quoted-printable", RegexOptions.IgnoreCase) Then bytes = Imprimivel(corpo)
        Dim charset As Match = Regex.Match(cabecalho, "charset=""?([\w-]+)")
        Return cabecalho & vbCrLf & vbCrLf & Text.Encoding.GetEncoding(If(charset.Success, charset.Groups(1).Value, "utf-8")).GetString(bytes)
    End Function

    ''' <summary>Quoted-printable text to bytes.</summary>
    Private Function Imprimivel(ByVal texto As String) As Byte()
        Dim bytes As New List(Of Byte)
        texto = texto.Replace("=" & vbCrLf, "")
        Dim i As Integer = 0
        Do While i < texto.Length
            If texto(i) = "="c AndAlso i + 2 < texto.Length Then
                bytes.Add(Convert.ToByte(texto.Substring(i + 1, 2), 16))
                i += 3
            Else
                bytes.Add(CByte(AscW(texto(i))))
                i += 1
            End If
        Loop
        Return bytes.ToArray()
    End Function
End Module

''' <summary>The program's default form instances (My.Forms), as its own code reaches them.</summary>
Public Module Formularios
    Public ReadOnly Property Login As Global.PrivoVia.Login
        Get
            Return Global.PrivoVia.My.MyProject.Forms.Login
        End Get
    End Property

    Public ReadOnly Property Principal As Global.PrivoVia.Principal
        Get
            Return Global.PrivoVia.My.MyProject.Forms.Principal
        End Get
    End Property

    ''' <summary>Raises a button's Click, as a press does (PerformClick skips a button on a hidden form).</summary>
    Public Sub Clica(ByVal botao As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(botao, {EventArgs.Empty})
    End Sub

    ''' <summary>Presses a button as a user can: only while it is enabled.</summary>
    Public Sub Aperta(ByVal botao As Button)
        Assert.True(botao.Enabled, botao.Name & " is disabled")
        Clica(botao)
    End Sub

    ''' <summary>Raises an event of a control or timer through its protected On... method (OnClick,
    ''' OnKeyPress, OnValidating, OnTick...); args left out is EventArgs.Empty.</summary>
    Public Sub Dispara(ByVal alvo As Object, ByVal evento As String, Optional ByVal args As EventArgs = Nothing)
        If args Is Nothing Then args = EventArgs.Empty
        alvo.GetType().GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(alvo, {args})
    End Sub

    ''' <summary>
    ''' Runs the action answering the dialogs it shows: each message box gets botao (Cancel is what
    ''' closing it gives), each InputBox the text typed (Nothing = Cancel), and any other modal form is
    ''' closed and listed as "[Form]". Returns the message box texts and those names, in order.
    ''' </summary>
    Public Function Responde(ByVal botao As DialogResult, ByVal texto As String, ByVal acao As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim vistas As New HashSet(Of Form)
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                For Each caixa As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If caixa.GetType().Name = "MessageBoxForm" Then
                        If vistas.Add(caixa) Then textos.Add(CStr(caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)))
                        caixa.DialogResult = botao
                    ElseIf caixa.GetType() Is GetType(Form) AndAlso caixa.Visible Then
                        If texto IsNot Nothing Then caixa.Controls.OfType(Of TextBox)().First().Text = texto
                        caixa.DialogResult = If(texto Is Nothing, DialogResult.Cancel, DialogResult.OK)
                    ElseIf caixa.Modal AndAlso caixa.Visible Then
                        If vistas.Add(caixa) Then textos.Add("[" & caixa.GetType().Name & "]")
                        caixa.Close()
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
End Module

''' <summary>The printer (CUPS's PDF queue, started by tests/run.sh): pages land as PDF files in ~/PDF.</summary>
Public Module Impressora
    ''' <summary>Runs the action and returns the text (pdftotext) of the PDF that the printer writes for it.</summary>
    Public Function Impresso(ByVal acao As Action) As String
        Dim pasta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim inicio As Date = Date.Now.AddSeconds(-1)
        acao()
        For i As Integer = 1 To 300
            If Directory.Exists(pasta) Then
                For Each pdf As String In Directory.GetFiles(pasta, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= inicio)
                    Dim leitor As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim texto As String = leitor.StandardOutput.ReadToEnd()
                    leitor.WaitForExit()
                    If leitor.ExitCode = 0 Then
                        File.Delete(pdf)
                        Return texto
                    End If
                Next
            End If
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException("no PDF reached " & pasta)
    End Function
End Module

''' <summary>SQL run straight on the test database through the program's ClConBanco.</summary>
Public Module Dados
    Public Sub Executa(ByVal sql As String, ByVal ParamArray p() As SqlParameter)
        Call New Global.PrivoVia.ClConBanco().ExecutaComando(sql, p)
    End Sub

    Public Function Tabela(ByVal sql As String, ByVal ParamArray p() As SqlParameter) As DataTable
        Return New Global.PrivoVia.ClConBanco().RetornaDataSet(sql, p).Tables(0)
    End Function

    ''' <summary>The first value of the query (an error when it returns no row).</summary>
    Public Function Valor(ByVal sql As String, ByVal ParamArray p() As SqlParameter) As Object
        Return Tabela(sql, p).Rows(0)(0)
    End Function
End Module

''' <summary>Readers left open: each keeps its connection from the pool.</summary>
Public Module Conexoes
    ''' <summary>Runs the action the given number of times on a fresh pool of three connections, then one
    ''' query more: a reader that the action leaves open holds its connection, the pool runs dry and
    ''' that query times out (after 2 s).</summary>
    Public Sub SemVazamento(ByVal vezes As Integer, ByVal acao As Action)
        Dim conexao As String = Global.PrivoVia.Login.wcxbanco
        Global.PrivoVia.Login.wcxbanco = conexao & ";Max Pool Size=3;Connect Timeout=2;Application Name=" & Guid.NewGuid.ToString("N")
        Try
            For i As Integer = 1 To vezes
                acao()
            Next
            Valor("SELECT 1")
        Finally
            Global.PrivoVia.Login.wcxbanco = conexao
        End Try
    End Sub
End Module
