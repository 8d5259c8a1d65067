Imports System.Data.SqlClient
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
        Try
            Dim linha As String
            Do
                linha = servidor.StandardOutput.ReadLine()
                If linha Is Nothing Then Throw New InvalidOperationException("the SQL Server stand-in stopped")
            Loop Until linha.Contains("listening")
            Formularios.Login.wLinha1 = "127.0.0.1," & porta & ";Initial Catalog=DB_Eventos;"
            Formularios.Login.wcxbanco = "Server=" & Formularios.Login.wLinha1 & "user id=sa;pwd=SENHA_SA"
        Catch
            ' Dispose does not run when the constructor throws: stop the stand-in here.
            If Not servidor.HasExited Then servidor.Kill()
            Throw
        End Try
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
