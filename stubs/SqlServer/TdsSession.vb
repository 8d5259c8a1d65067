' Stand-in for Microsoft SQL Server, for tests and local runs only (TDS over SQLite); not the real product.
' One client connection: PRELOGIN, LOGIN7, SQL batches, RPC sp_executesql, transactions, attention.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serves one client connection over TDS. Run reads each message with ReadMessage, picks a handler
''' by the first packet's type, lets it fill a TdsWriter, and sends that reply before reading the
''' next message. Login opens the SqliteDb that later batch, RPC and transaction requests run on.
''' The negotiated packet size takes effect only after the login reply has gone out. T-SQL passes
''' through TSql.Rewrite before SQLite runs it, and WireReader decodes RPC parameters.
''' </summary>
Public Class TdsSession
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private PacketSize As Integer = 4096
    Private Db As SqliteDb
    Private TranId As Long

    Sub New(client As TcpClient)
        Me.Client = client
        client.NoDelay = True
        Net = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Dim type As Byte
            Dim reset As Boolean
            Do
                Dim msg = ReadMessage(type, reset)
                If msg Is Nothing Then Exit Do
                Dim w As New TdsWriter
                If reset AndAlso Db IsNot Nothing Then ResetConnection()
                Select Case type
                    Case &H12 : PreLogin(w)
                    Case &H10 : Login(msg, w)
                    Case 1 : Batch(msg, w)
                    Case 3 : Rpc(msg, w)
                    Case &HE : TransactionRequest(msg, w)
                    Case 6 : w.Done(&HFD, &H20, 0, 0)   ' attention: the reply is already complete
                    Case Else
                        w.Error(New SqlFault(4002, $"Unsupported TDS packet type {type}."))
                        w.Done(&HFD, 2, 0, 0)
                End Select
                w.Send(Net, PacketSize)
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Program.Log("connection closed after an error: " & ex.ToString())
        Finally
            If Db IsNot Nothing Then Db.Dispose()
            Client.Close()
        End Try
    End Sub

    ''' <summary>Reads one message (all its packets). reset = the first packet asks for a connection reset.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef reset As Boolean) As Byte()
        Dim body As New MemoryStream
        Dim hdr(7) As Byte
        Dim first = True
        Do
            If Not ReadFull(hdr) Then Return Nothing
            If first Then
                type = hdr(0)
                reset = (hdr(1) And &H18) <> 0
                first = False
            End If
            Dim data((hdr(2) * 256 + hdr(3)) - 9) As Byte
            If Not ReadFull(data) Then Return Nothing
            body.Write(data, 0, data.Length)
            If (hdr(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadFull(buf As Byte()) As Boolean
        Dim got = 0
        Do While got < buf.Length
            Dim n = Net.Read(buf, got, buf.Length - got)
            If n = 0 Then Return False
            got += n
        Loop
        Return True
    End Function

    ''' <summary>A pooled connection handed out again: roll back what the last user left open.</summary>
    Private Sub ResetConnection()
        ' The real server's connection reset also clears session state such as temporary tables
        ' and SET options; this one only rolls back an open transaction and clears TranId.
        If Db.InTransaction Then RunPlain("ROLLBACK")
        TranId = 0
    End Sub

    Private Sub PreLogin(w As TdsWriter)
        ' VERSION, ENCRYPTION = 2 (not supported: this client then skips TLS), INSTOPT, THREADID, MARS.
        w.Bytes({0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF})
        w.Bytes({15, 0, 7, &HD0, 0, 0, 2, 0, 0})
    End Sub

    Private Sub Login(msg As Byte(), w As TdsWriter)
        ' The user name and password in the login record are never read, so any login succeeds if
        ' the database file opens, whereas the real SQL Server authenticates them.
        Dim field = Function(pos As Integer) Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, pos), BitConverter.ToUInt16(msg, pos + 2) * 2)
        Dim catalog = field(68)
        If catalog = "" Then catalog = "master"
        Try
            Db = New SqliteDb(Program.DatabaseFile(catalog), catalog)
        Catch ex As SqlFault
            Program.Log($"login refused: {ex.Message}")
            w.Error(ex)
            w.Done(&HFD, 2, 0, 0)
            Return
        End Try
        Dim size = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)))
        w.EnvChange(1, TdsWriter.BVarChar(catalog), TdsWriter.BVarChar("master"))
        w.EnvChange(7, TdsWriter.BVarByte(TdsWriter.Collation), {0})
        w.EnvChange(2, TdsWriter.BVarChar("us_english"), {0})
        w.LoginAck()
        w.EnvChange(4, TdsWriter.BVarChar(size.ToString()), TdsWriter.BVarChar(PacketSize.ToString()))
        w.Done(&HFD, 0, 0, 0)
        w.Send(Net, PacketSize)
        PacketSize = size
    End Sub

    Private Sub Batch(msg As Byte(), w As TdsWriter)
        Dim skip = BitConverter.ToInt32(msg, 0)   ' ALL_HEADERS
        Execute(w, Encoding.Unicode.GetString(msg, skip, msg.Length - skip), Nothing, False)
    End Sub

    ''' <summary>RPC: only sp_executesql (what SqlCommand sends when it has parameters).</summary>
    Private Sub Rpc(msg As Byte(), w As TdsWriter)
        Dim r As New WireReader(msg, BitConverter.ToInt32(msg, 0))
        Dim nameLen = r.U16()
        Dim proc = If(nameLen = &HFFFF, "#" & r.U16(), r.Str(nameLen))
        r.U16()   ' option flags
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Try
            Do While r.Pos < msg.Length AndAlso msg(r.Pos) < &H80   ' &H80/&HFF/&HFE would start a further RPC
                Dim name = r.Str(r.U8())
                r.U8()   ' status
                values.Add(New KeyValuePair(Of String, Object)(name, r.TypedValue()))
            Loop
            If proc <> "#10" AndAlso Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlFault(2812, $"Could not find stored procedure '{proc}'.")
            End If
            If values.Count = 0 OrElse TypeOf values(0).Value IsNot String Then Throw New SqlFault(214, "Procedure expects parameter '@statement' of type 'ntext/nchar/nvarchar'.")
        Catch ex As SqlFault
            w.Error(ex)
            w.Done(&HFE, 2, 0, 0)
            Return
        End Try
        Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' The second parameter, the declaration list, is skipped without any check, whereas the
        ' real SQL Server parses it and rejects values that do not match it.
        For Each p In values.Skip(2)
            params(p.Key) = p.Value
        Next
        Execute(w, CStr(values(0).Value), params, True)
    End Sub

    ''' <summary>Runs a batch: per statement its result set and a DONE (DONEINPROC inside an RPC) with
    ''' the row count and CurCmd. Only the last DONE lacks MORE. The first error ends the batch.</summary>
    Private Sub Execute(w As TdsWriter, sql As String, params As Dictionary(Of String, Object), inProc As Boolean)
        Dim tok = If(inProc, &HFF, &HFD)
        Dim pending As StmtResult = Nothing
        Dim flush = Sub(more As Boolean)
                        If pending Is Nothing Then Return
                        w.Done(tok, If(more, 1, 0) Or If(pending.Count >= 0, &H10, 0), pending.CurCmd, Math.Max(0, pending.Count))
                        pending = Nothing
                    End Sub
        Try
            Db.Run(TSql.Rewrite(sql), params,
                   Sub(r)
                       flush(True)
                       If r.Columns IsNot Nothing Then
                           w.ColMetadata(r.Columns)
                           For Each row In r.Rows
                               w.Row(r.Columns, row)
                           Next
                       End If
                       pending = r
                   End Sub)
            If inProc Then
                flush(True)
                w.ReturnStatus()
                w.Done(&HFE, 0, 0, 0)
            ElseIf pending Is Nothing Then
                w.Done(&HFD, 0, 0, 0)
            Else
                flush(False)
            End If
        Catch ex As SqlFault
            Program.Log($"error {ex.Number}: {ex.Message} | {sql.Trim()}")
            flush(True)
            w.Error(ex)
            If inProc Then w.Done(&HFF, 3, 0, 0)
            w.Done(If(inProc, &HFE, &HFD), 2, 0, 0)
        End Try
    End Sub

    ''' <summary>Transaction manager requests: 5 begin, 7 commit, 8 rollback; others are acknowledged.</summary>
    Private Sub TransactionRequest(msg As Byte(), w As TdsWriter)
        Dim r As New WireReader(msg, BitConverter.ToInt32(msg, 0))
        Dim req = r.U16()
        Try
            If req = 5 Then
                BeginTransaction(w)
            ElseIf req = 7 OrElse req = 8 Then
                Dim old = BitConverter.GetBytes(TranId)
                If Db.InTransaction Then RunPlain(If(req = 7, "COMMIT", "ROLLBACK"))
                TranId = 0
                w.EnvChange(If(req = 7, 9, 10), {0}, TdsWriter.BVarByte(old))
                ' The name is read but ignored, so a rollback here always ends the whole
                ' transaction, whereas the real server rolls back to a named savepoint.
                r.Str(r.U8())   ' transaction name
                If r.Pos < msg.Length AndAlso (r.U8() And 1) <> 0 Then BeginTransaction(w)
            End If
            w.Done(&HFD, 0, 0, 0)
        Catch ex As SqlFault
            w.Error(ex)
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub BeginTransaction(w As TdsWriter)
        RunPlain("BEGIN")
        TranId += 1
        w.EnvChange(8, TdsWriter.BVarByte(BitConverter.GetBytes(TranId)), {0})
    End Sub

    Private Sub RunPlain(sql As String)
        Db.Run(sql, Nothing, Sub(r)
                             End Sub)
    End Sub
End Class

''' <summary>Reads the parts of a request message, including the typed values of RPC parameters.</summary>
Public Class WireReader
    Private ReadOnly Msg As Byte()
    Public Pos As Integer

    Sub New(msg As Byte(), pos As Integer)
        Me.Msg = msg
        Me.Pos = pos
    End Sub

    Public Function U8() As Integer
        Pos += 1
        Return Msg(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(Msg, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(Msg, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Msg, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Public Function Str(chars As Integer) As String
        Return Encoding.Unicode.GetString(Take(chars * 2))
    End Function

    ''' <summary>PLP data: total length (all ones = NULL), then chunks up to a zero-length one.</summary>
    Private Function Plp() As Byte()
        Dim total = BitConverter.ToInt64(Take(8), 0)
        If total = -1 Then Return Nothing
        Dim data As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Return data.ToArray()
            data.Write(Take(n), 0, n)
        Loop
    End Function

    ''' <summary>TYPE_INFO then value of one parameter, as Long, Boolean, Double, Date, Decimal, String,
    ''' Byte() or DBNull.</summary>
    Public Function TypedValue() As Object
        Dim t = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6F, &H6E   ' INTN, BITN, FLTN, DATETIMN, MONEYN
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(n)
                Select Case t
                    Case &H26 : Return If(n = 1, b(0), If(n = 2, BitConverter.ToInt16(b, 0), If(n = 4, BitConverter.ToInt32(b, 0), BitConverter.ToInt64(b, 0))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, BitConverter.ToSingle(b, 0), BitConverter.ToDouble(b, 0))
                    Case &H6E
                        Dim money = If(n = 4, BitConverter.ToInt32(b, 0), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4))
                        Return money / 10000D
                    Case Else
                        If n = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0))
                End Select
            Case &H6A, &H6C   ' DECIMALN, NUMERICN
                U8() : U8()
                Dim scale = CByte(U8())
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim sign = U8()
                Dim m(15) As Byte
                Array.Copy(Take(n - 1), m, n - 1)
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), sign = 0, scale)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD   ' NVARCHAR, NCHAR, BIGVARCHAR, BIGCHAR, BIGVARBINARY, BIGBINARY
                Dim max = U16()
                If t <> &HA5 AndAlso t <> &HAD Then Take(5)   ' collation
                Dim data As Byte()
                If max = &HFFFF Then
                    data = Plp()
                Else
                    Dim n = U16()
                    data = If(n = &HFFFF, Nothing, Take(n))
                End If
                If data Is Nothing Then Return DBNull.Value
                If t = &HA5 OrElse t = &HAD Then Return data
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(data)
            Case &H63, &H23   ' NTEXT, TEXT (statement text over 4000 characters)
                I32() : Take(5)
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Return If(t = &H63, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(Take(n))
            Case Else
                ' Types such as uniqueidentifier, date, time and datetime2 end here with error
                ' 8016, whereas the real server accepts them.
                Throw New SqlFault(8016, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Unsupported parameter type 0x{t:X2}.")
        End Select
    End Function
End Class
