' Stand-in for a mail server, for tests and local runs only: it speaks enough SMTP (STARTTLS, AUTH)
' for Mono's System.Net.Mail.SmtpClient and saves each message as an .eml file. It is not a real mail server.
' Usage: Smtp <port> <mail folder> <certificate.pem> <key.pem>   (run with OPENSSL_CONF=stubs/Smtp/openssl.cnf)
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

Module Program
    Public MailFolder As String
    Public Certificate As X509Certificate2
    Private Counter As Integer

    Function Main(args As String()) As Integer
        If args.Length < 4 Then
            Console.Error.WriteLine("usage: Smtp <port> <mail folder> <certificate.pem> <key.pem>")
            Return 2
        End If
        MailFolder = Path.GetFullPath(args(1))
        Directory.CreateDirectory(MailFolder)
        Certificate = X509Certificate2.CreateFromPemFile(args(2), args(3))

        Escuta.Serve(Integer.Parse(args(0)), Sub(client) Call New SmtpSession(client).Run())
        Return 0
    End Function

    ''' <summary>Saves one message as &lt;yyyyMMddHHmmssfff&gt;-&lt;n&gt;.eml, written under a .tmp name first
    ''' and then renamed, so a reader never sees a half-written file. Returns the file name.</summary>
    Function SaveMessage(content As Byte()) As String
        Dim name = DateTime.Now.ToString("yyyyMMddHHmmssfff") & "-" & Interlocked.Increment(Counter) & ".eml"
        Dim final = Path.Combine(MailFolder, name)
        Dim tmp = final & ".tmp"
        File.WriteAllBytes(tmp, content)
        File.Move(tmp, final)
        Return name
    End Function

    Sub Log(text As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss ") & text)
    End Sub
End Module
