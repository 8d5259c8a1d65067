' Stand-in for the public CEP web service cep.republicavirtual.com.br, for tests and local runs only:
' an HTTP proxy that answers web_cep.php?cep=...&formato=xml from a data file. It is not the real service.
' Usage: Cep <port> <ceps file>
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml

Module Program
    Private Const ServiceHost As String = "cep.republicavirtual.com.br"
    Private ReadOnly Fields As String() = {"uf", "cidade", "bairro", "tipo_logradouro", "logradouro"}
    Private ReadOnly Ceps As New Dictionary(Of String, String())

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: Cep <port> <ceps file>")
            Return 2
        End If
        For Each line In File.ReadAllLines(Path.GetFullPath(args(1)), Encoding.UTF8)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim parts = line.Split("|"c)
            If parts.Length <> 6 Then Throw New InvalidDataException("expected cep|uf|cidade|bairro|tipo_logradouro|logradouro: " & line)
            ' Addresses come only from this file, so a CEP that is not listed gets resultado 0
            ' with empty fields, where the public service answers from its own address data.
            Ceps(Digits(parts(0))) = parts.Skip(1).Select(Function(p) p.Trim()).ToArray()
        Next

        Escuta.Serve(Integer.Parse(args(0)), AddressOf Serve)
        Return 0
    End Function

    ''' <summary>Answers the requests of one connection, keeping it open while the client asks to.</summary>
    Private Sub Serve(client As TcpClient)
        Using client
            Try
                Dim net = client.GetStream()
                net.ReadTimeout = 60000
                Dim reader As New StreamReader(net, Encoding.Latin1)
                Do
                    Dim requestLine = reader.ReadLine()
                    If String.IsNullOrEmpty(requestLine) Then Exit Do
                    Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim h = reader.ReadLine()
                    Do While Not String.IsNullOrEmpty(h)
                        Dim colon = h.IndexOf(":"c)
                        If colon > 0 Then headers(h.Substring(0, colon).Trim()) = h.Substring(colon + 1).Trim()
                        h = reader.ReadLine()
                    Loop
                    Dim length As Integer = 0
                    If headers.ContainsKey("Content-Length") AndAlso Integer.TryParse(headers("Content-Length"), length) AndAlso length > 0 Then
                        reader.ReadBlock(New Char(length - 1) {}, 0, length)   ' Latin-1: one char per byte
                    End If
                    Dim parts = requestLine.Split(" "c)
                    Dim connection = If(headers.GetValueOrDefault("Proxy-Connection"), headers.GetValueOrDefault("Connection", ""))
                    Dim keepAlive = parts.Length = 3 AndAlso parts(0) <> "CONNECT" AndAlso
                        If(parts(2) = "HTTP/1.0", connection.Equals("keep-alive", StringComparison.OrdinalIgnoreCase),
                                                  Not connection.Equals("close", StringComparison.OrdinalIgnoreCase))
                    Dim status As String = Nothing, contentType As String = Nothing
                    Dim body = Answer(parts, headers, status, contentType)
                    Log(requestLine & " -> " & status)
                    Dim head = $"HTTP/1.1 {status}{vbCrLf}Content-Type: {contentType}{vbCrLf}Content-Length: {body.Length}{vbCrLf}" &
                               $"Connection: {If(keepAlive, "keep-alive", "close")}{vbCrLf}{vbCrLf}"
                    Dim headBytes = Encoding.ASCII.GetBytes(head)
                    net.Write(headBytes, 0, headBytes.Length)
                    If parts(0) <> "HEAD" Then net.Write(body, 0, body.Length)
                    If Not keepAlive Then Exit Do
                Loop
            Catch ex As IOException
                ' the client went away or stayed idle too long
            Catch ex As Exception
                Log("connection failed: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>The body of the reply to one request, with its status line and content type.</summary>
    Private Function Answer(parts As String(), headers As Dictionary(Of String, String), ByRef status As String, ByRef contentType As String) As Byte()
        contentType = "text/plain; charset=utf-8"
        Dim uri As Uri = Nothing
        If parts.Length <> 3 Then
            status = "400 Bad Request" : Return Encoding.UTF8.GetBytes("malformed request line" & vbLf)
        ElseIf parts(0) <> "GET" AndAlso parts(0) <> "HEAD" Then
            status = "405 Method Not Allowed"
            Return Encoding.UTF8.GetBytes($"this CEP stand-in does not support {parts(0)}; only GET http://{ServiceHost}/web_cep.php" & vbLf)
        ElseIf Not Uri.TryCreate(If(parts(1).StartsWith("/"), "http://" & headers.GetValueOrDefault("Host", "") & parts(1), parts(1)), UriKind.Absolute, uri) _
               OrElse uri.Scheme <> "http" OrElse Not uri.Host.Equals(ServiceHost, StringComparison.OrdinalIgnoreCase) Then
            status = "502 Bad Gateway"
            Return Encoding.UTF8.GetBytes($"this CEP stand-in only answers http://{ServiceHost}/web_cep.php, not {parts(1)}" & vbLf)
        ElseIf uri.AbsolutePath <> "/web_cep.php" Then
            status = "404 Not Found" : Return Encoding.UTF8.GetBytes($"no such page: {uri.AbsolutePath}" & vbLf)
        End If
        Dim query = Web.HttpUtility.ParseQueryString(uri.Query)
        ' Any formato other than xml gets 400 here, while the public service also serves other
        ' formats such as json.
        If If(query("formato"), "xml") <> "xml" Then
            status = "400 Bad Request" : Return Encoding.UTF8.GetBytes("this CEP stand-in only serves formato=xml" & vbLf)
        End If
        Dim row As String() = Nothing
        Dim found = Ceps.TryGetValue(Digits(If(query("cep"), "")), row)
        Dim output As New MemoryStream
        Using w = XmlWriter.Create(output, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("webservicecep")
            w.WriteElementString("resultado", If(found, "1", "0"))
            For i = 0 To Fields.Length - 1
                w.WriteStartElement(Fields(i))
                w.WriteString(If(found, row(i), ""))
                w.WriteFullEndElement()
            Next
            w.WriteEndElement()
        End Using
        status = "200 OK" : contentType = "text/xml; charset=utf-8"
        Return output.ToArray()
    End Function

    Private Function Digits(text As String) As String
        Return New String(text.Where(AddressOf Char.IsAsciiDigit).ToArray())
    End Function

    Sub Log(text As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss ") & text)
    End Sub
End Module
