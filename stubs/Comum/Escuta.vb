' Shared by the stand-ins of stubs/ (SqlServer, Smtp, Cep), for tests and local runs only: the
' listener on 127.0.0.1 that serves each connection on a thread of its own until SIGTERM or SIGINT.
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Threading

Module Escuta
    ''' <summary>Listens on 127.0.0.1:port (0 picks a free port), says "listening on 127.0.0.1:&lt;port&gt;"
    ''' once it takes connections, and hands each one to session until a signal stops it.</summary>
    Sub Serve(port As Integer, session As Action(Of TcpClient))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim stopping As Boolean = False
        Dim onSignal As Action(Of PosixSignalContext) =
            Sub(ctx)
                ctx.Cancel = True
                stopping = True
                listener.Stop()
            End Sub
        Using term = PosixSignalRegistration.Create(PosixSignal.SIGTERM, onSignal),
              int = PosixSignalRegistration.Create(PosixSignal.SIGINT, onSignal)
            Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
            Do
                Dim client As TcpClient
                Try
                    client = listener.AcceptTcpClient()
                Catch ex As Exception When stopping
                    Exit Do
                End Try
                Dim t As New Thread(Sub() session(client)) With {.IsBackground = True}
                t.Start()
            Loop
        End Using
        Console.WriteLine("stopped")
    End Sub
End Module
