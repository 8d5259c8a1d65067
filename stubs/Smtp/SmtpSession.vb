' Stand-in for a mail server, for tests and local runs only; not a real mail server.
' One client connection: EHLO/HELO, STARTTLS, AUTH PLAIN/LOGIN (any user and password), MAIL, RCPT, DATA.
Imports System.IO
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Text

Public Class SmtpSession
    Private ReadOnly Client As TcpClient
    Private Stream As Stream
    Private ReadOnly Buffer(8191) As Byte
    Private BufStart, BufEnd As Integer
    Private Tls As Boolean
    Private From As String
    Private AuthUser As String
    Private ReadOnly Recipients As New List(Of String)

    Sub New(client As TcpClient)
        Me.Client = client
        client.NoDelay = True
        client.ReceiveTimeout = 300000
        Stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Reply("220 localhost ESMTP stand-in mail server (tests only)")
            Do
                Dim line = ReadText()
                If line Is Nothing Then Exit Do
                Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                Dim arg = If(line.Length > verb.Length, line.Substring(verb.Length + 1).Trim(), "")
                Select Case verb
                    Case "EHLO"
                        Reset()
                        ' SIZE is advertised but the message size is never checked here (only a
                        ' single line over 10 MB fails), where a server that enforces SIZE rejects
                        ' larger messages.
                        Reply("250-localhost", "250-8BITMIME", "250-SIZE 104857600", "250-STARTTLS", "250-AUTH PLAIN LOGIN", "250 OK")
                    Case "HELO"
                        Reset()
                        Reply("250 localhost")
                    Case "STARTTLS"
                        If Tls Then Reply("503 TLS already active") : Continue Do
                        Reply("220 Ready to start TLS")
                        StartTls()
                    ' Any user name and password gets 235 here; a real server checks the
                    ' credentials and refuses wrong ones with 535.
                    Case "AUTH" : Auth(arg)
                    Case "MAIL"
                        Reset()
                        From = Address(arg)
                        Reply("250 OK")
                    Case "RCPT"
                        If From Is Nothing Then Reply("503 MAIL first") : Continue Do
                        Recipients.Add(Address(arg))
                        Reply("250 OK")
                    Case "DATA"
                        If Recipients.Count = 0 Then Reply("503 RCPT first") : Continue Do
                        Reply("354 End data with <CR><LF>.<CR><LF>")
                        ' The message is only written to the mail folder and is never relayed or
                        ' delivered to the recipients, whose addresses are not checked either.
                        Data()
                    Case "RSET"
                        Reset()
                        Reply("250 OK")
                    Case "NOOP" : Reply("250 OK")
                    Case "QUIT"
                        Reply("221 Bye")
                        Exit Do
                    Case Else : Reply("502 Command not implemented")
                End Select
            Loop
        Catch ex As AuthenticationException
            Program.Log("TLS handshake failed (is OPENSSL_CONF=stubs/Smtp/openssl.cnf set? is the certificate trusted" &
                        " by the client, e.g. cert-sync --user cert.pem?): " & If(ex.InnerException, ex).Message)
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Program.Log("session closed after an error: " & ex.ToString())
        Finally
            Stream.Dispose()
            Client.Close()
        End Try
    End Sub

    Private Sub Reset()
        From = Nothing
        Recipients.Clear()
    End Sub

    Private Sub StartTls()
        Dim ssl As New SslStream(Stream, False)
#Disable Warning SYSLIB0039 ' TLS 1.0 and 1.1 are obsolete, but Mono's SmtpClient only speaks TLS 1.0
        ssl.AuthenticateAsServer(New SslServerAuthenticationOptions With {
            .ServerCertificate = Program.Certificate,
            .EnabledSslProtocols = SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12 Or SslProtocols.Tls13})
#Enable Warning SYSLIB0039
        Stream = ssl
        BufStart = 0 : BufEnd = 0   ' nothing sent before the handshake counts after it
        Tls = True
        Reset()
    End Sub

    ''' <summary>AUTH PLAIN [initial] and AUTH LOGIN [user]: every user name and password is accepted;
    ''' the user name is kept for the X-Auth-User line of the messages that follow.</summary>
    Private Sub Auth(arg As String)
        Dim parts = arg.Split(" "c, StringSplitOptions.RemoveEmptyEntries)
        Dim mech = If(parts.Length > 0, parts(0).ToUpperInvariant(), "")
        Dim answer = If(parts.Length > 1, parts(1), Nothing)
        Select Case mech
            Case "PLAIN"
                If answer Is Nothing Then answer = Ask("")
                If answer Is Nothing Then Return
                AuthUser = Encoding.UTF8.GetString(Convert.FromBase64String(answer)).Split(ChrW(0))(1)   ' authzid NUL user NUL password
            Case "LOGIN"
                If answer Is Nothing Then answer = Ask("VXNlcm5hbWU6")
                If answer Is Nothing OrElse Ask("UGFzc3dvcmQ6") Is Nothing Then Return
                AuthUser = Encoding.UTF8.GetString(Convert.FromBase64String(answer))
            Case Else
                Reply("504 Unrecognized authentication type") : Return
        End Select
        Reply("235 Authentication successful")
    End Sub

    ''' <summary>One 334 challenge of AUTH; Nothing when the client cancels it with "*".</summary>
    Private Function Ask(prompt As String) As String
        Reply("334 " & prompt)
        Dim text = ReadText()
        If text <> "*" Then Return text
        Reply("501 Authentication cancelled")
        Return Nothing
    End Function

    ''' <summary>Reads the message up to the line with a single dot, undoes the dot-stuffing and saves it,
    ''' with the login as an X-Auth-User line and the envelope as X-Envelope-From / X-Envelope-To
    ''' header lines in front.</summary>
    Private Sub Data()
        Dim msg As New MemoryStream
        Dim head As New StringBuilder
        If AuthUser IsNot Nothing Then head.Append("X-Auth-User: " & AuthUser & vbCrLf)
        ' These X-Envelope lines are this server's own; a real SMTP server records the envelope in
        ' trace fields such as Return-Path and Received instead.
        head.Append("X-Envelope-From: <" & From & ">" & vbCrLf)
        For Each r In Recipients
            head.Append("X-Envelope-To: <" & r & ">" & vbCrLf)
        Next
        Dim h = Encoding.UTF8.GetBytes(head.ToString())
        msg.Write(h, 0, h.Length)
        Do
            Dim line = ReadLine()
            If line Is Nothing Then Throw New IOException("connection closed during DATA")
            Dim start = 0
            If line.Length > 0 AndAlso line(0) = AscW("."c) Then
                If line.Length = 1 Then Exit Do
                start = 1
            End If
            msg.Write(line, start, line.Length - start)
            msg.Write({13, 10}, 0, 2)
        Loop
        Dim name = Program.SaveMessage(msg.ToArray())
        Reply("250 OK queued as " & name)
        Reset()
    End Sub

    ''' <summary>Returns "<address>" of "FROM:<address> ..." / "TO:<address> ...".</summary>
    Private Shared Function Address(arg As String) As String
        Dim colon = arg.IndexOf(":"c)
        Dim a = If(colon >= 0, arg.Substring(colon + 1), arg).Trim()
        Dim lt = a.IndexOf("<"c), gt = a.IndexOf(">"c)
        If lt >= 0 AndAlso gt > lt Then Return a.Substring(lt + 1, gt - lt - 1)
        Return a.Split(" "c)(0)
    End Function

    Private Function ReadText() As String
        Dim line = ReadLine()
        Return If(line Is Nothing, Nothing, Encoding.Latin1.GetString(line))
    End Function

    ''' <summary>One line's bytes without CR LF (a bare LF also ends a line); Nothing at the end of the stream.</summary>
    Private Function ReadLine() As Byte()
        Dim line As New MemoryStream
        Do
            If BufStart = BufEnd Then
                BufStart = 0
                BufEnd = Stream.Read(Buffer, 0, Buffer.Length)
                If BufEnd = 0 Then Return If(line.Length > 0, line.ToArray(), Nothing)
            End If
            Dim lf = Array.IndexOf(Buffer, CByte(10), BufStart, BufEnd - BufStart)
            Dim stop_ = If(lf < 0, BufEnd, lf)
            line.Write(Buffer, BufStart, stop_ - BufStart)
            If line.Length > 10 * 1024 * 1024 Then Throw New IOException("line too long")
            BufStart = If(lf < 0, BufEnd, lf + 1)
            If lf >= 0 Then
                Dim bytes = line.ToArray()
                If bytes.Length > 0 AndAlso bytes(bytes.Length - 1) = 13 Then Array.Resize(bytes, bytes.Length - 1)
                Return bytes
            End If
        Loop
    End Function

    Private Sub Reply(ParamArray lines As String())
        Dim bytes = Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
        Stream.Write(bytes, 0, bytes.Length)
        Stream.Flush()
    End Sub
End Class
