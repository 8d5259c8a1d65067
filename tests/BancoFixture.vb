Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the SQL Server stand-in on a free port with a fresh data folder made from the schema
''' script, and points the program's connection (Login.wLinha1 / Login.wcxbanco) at it, as
''' Login_Load does with Banco.txt.
''' </summary>
Public Class BancoFixture
    Implements IDisposable

    Private ReadOnly servidor As Process
    Public ReadOnly Pasta As String

    Public Sub New()
        Dim raiz As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(raiz, "stubs", "SqlServer"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim escuta As New TcpListener(IPAddress.Loopback, 0)
        escuta.Start()
        Dim porta As Integer = CType(escuta.LocalEndpoint, IPEndPoint).Port
        escuta.Stop()
        Pasta = Path.Combine(Path.GetTempPath(), "privovia-testes-" & Guid.NewGuid.ToString("N"))
        Dim inicio As New ProcessStartInfo("dotnet", String.Format("""{0}"" {1} ""{2}"" ""{3}""",
            Path.Combine(raiz, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServer.dll"), porta, Pasta,
            Path.Combine(raiz, "src", "Banco", "DB_Eventos.sql")))
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        servidor = Process.Start(inicio)
        Dim linha As String
        Do
            linha = servidor.StandardOutput.ReadLine()
            If linha Is Nothing Then Throw New InvalidOperationException("the SQL Server stand-in stopped")
        Loop Until linha.Contains("listening")
        Formularios.Login.wLinha1 = "127.0.0.1," & porta & ";Initial Catalog=DB_Eventos;"
        Formularios.Login.wcxbanco = "Server=" & Formularios.Login.wLinha1 & "user id=sa;pwd=SENHA_SA"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servidor.Kill()
        servidor.WaitForExit()
    End Sub
End Class

<CollectionDefinition("Banco")>
Public Class BancoColecao
    Implements ICollectionFixture(Of BancoFixture)
End Class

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

    ''' <summary>Runs the action, closing each message box it shows; returns their texts.</summary>
    Public Function Mensagens(ByVal acao As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim relogio As New Timer With {.Interval = 50}
        AddHandler relogio.Tick,
            Sub()
                For Each caixa As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If caixa.GetType().Name = "MessageBoxForm" Then
                        textos.Add(CStr(caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)))
                        caixa.Close()
                    End If
                Next
            End Sub
        relogio.Start()
        acao()
        relogio.Stop()
        Return textos
    End Function
End Module
