' Stand-in for Microsoft SQL Server, for tests and local runs only (TDS over SQLite); not the real product.
' Encodes the TDS 7.4 tokens of a reply and sends them as packets.
Imports System.IO
Imports System.Numerics
Imports System.Text

Public Class TdsWriter
    ' SQL_Latin1_General_CP1_CI_AS. The client copies it into every nvarchar parameter, so it must be sent.
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly Buf As New MemoryStream
    Private ReadOnly W As New BinaryWriter(Buf)

    Public Sub B(v As Integer)
        W.Write(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        W.Write(CUShort(v And &HFFFF))
    End Sub
    Public Sub I32(v As Integer)
        W.Write(v)
    End Sub
    Public Sub I64(v As Long)
        W.Write(v)
    End Sub
    Public Sub Bytes(b As Byte())
        W.Write(b)
    End Sub

    ''' <summary>B_VARCHAR: a length in characters (one byte), then UTF-16.</summary>
    Public Shared Function BVarChar(s As String) As Byte()
        If s.Length > 255 Then s = s.Substring(0, 255)
        Return New Byte() {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray()
    End Function

    Public Shared Function BVarByte(b As Byte()) As Byte()
        Return New Byte() {CByte(b.Length)}.Concat(b).ToArray()
    End Function

    Public Sub EnvChange(type As Integer, newValue As Byte(), oldValue As Byte())
        B(&HE3) : U16(1 + newValue.Length + oldValue.Length) : B(type)
        Bytes(newValue) : Bytes(oldValue)
    End Sub

    Public Sub LoginAck()
        Dim name = BVarChar("Microsoft SQL Server")
        ' The product name and the version bytes are fixed, where SQL Server reports its own.
        B(&HAD) : U16(1 + 4 + name.Length + 4)
        B(1) : Bytes({&H74, 0, 0, 4}) : Bytes(name) : Bytes({15, 0, 7, &HD0})
    End Sub

    ''' <summary>DONE (&HFD), DONEPROC (&HFE) or DONEINPROC (&HFF). Status: 1 MORE, 2 ERROR, &H10 COUNT, &H20 ATTN.</summary>
    Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Public Sub ReturnStatus()
        B(&H79) : I32(0)
    End Sub

    Public Sub [Error](f As SqlFault)
        Dim msg = Encoding.Unicode.GetBytes(If(f.Message.Length > 4000, f.Message.Substring(0, 4000), f.Message))
        Dim server = BVarChar("127.0.0.1")
        B(&HAA) : U16(4 + 1 + 1 + 2 + msg.Length + server.Length + 1 + 4)
        I32(f.Number) : B(1) : B(f.Severity)
        U16(msg.Length \ 2) : Bytes(msg) : Bytes(server) : B(0) : I32(1)
    End Sub

    Public Sub ColMetadata(cols As List(Of ColumnInfo))
        B(&H81) : U16(cols.Count)
        For Each c In cols
            I32(0) : U16(1)   ' user type; flags: nullable
            Select Case c.Kind
                Case ColKind.Int4 : B(&H26) : B(4)
                Case ColKind.Int8 : B(&H26) : B(8)
                Case ColKind.Bit : B(&H68) : B(1)
                Case ColKind.Float : B(&H6D) : B(8)
                Case ColKind.DateTime : B(&H6F) : B(8)
                Case ColKind.Decimal : B(&H6A) : B(17) : B(c.Precision) : B(c.Scale)
                Case ColKind.NVarChar : B(&HE7) : U16(If(c.Max, &HFFFF, 8000)) : Bytes(Collation)
                Case ColKind.VarBinary : B(&HA5) : U16(If(c.Max, &HFFFF, 8000))
            End Select
            Bytes(BVarChar(c.Name))
        Next
    End Sub

    Public Sub Row(cols As List(Of ColumnInfo), values As Object())
        B(&HD1)
        For k = 0 To cols.Count - 1
            Dim c = cols(k)
            Dim v = values(k)
            If c.Kind = ColKind.NVarChar OrElse c.Kind = ColKind.VarBinary Then
                Dim data = If(v Is Nothing, Nothing, If(c.Kind = ColKind.NVarChar, Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte())))
                If Not c.Max Then
                    If data Is Nothing Then U16(&HFFFF) Else U16(data.Length) : Bytes(data)
                ElseIf data Is Nothing Then
                    I64(-1)   ' PLP NULL
                Else
                    I64(data.Length)
                    If data.Length > 0 Then I32(data.Length) : Bytes(data)
                    I32(0)
                End If
                Continue For
            End If
            If v Is Nothing Then B(0) : Continue For
            Select Case c.Kind
                Case ColKind.Int4 : B(4) : I32(CInt(v))
                Case ColKind.Int8 : B(8) : I64(CLng(v))
                Case ColKind.Bit : B(1) : B(If(CBool(v), 1, 0))
                Case ColKind.Float : B(8) : W.Write(CDbl(v))
                Case ColKind.DateTime : B(8) : DateTimeValue(CDate(v))
                Case ColKind.Decimal : B(17) : DecimalValue(CDec(v), c.Scale)
            End Select
        Next
    End Sub

    ''' <summary>datetime: days since 1900-01-01, then the time of day in 1/300 s.</summary>
    Private Sub DateTimeValue(d As Date)
        Dim days = (d.Date - New Date(1900, 1, 1)).Days
        Dim t = CLng(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0, MidpointRounding.AwayFromZero))
        If t >= 300L * 86400 Then days += 1 : t = 0
        I32(days) : I32(CInt(t))
    End Sub

    ''' <summary>decimal: sign (1 = positive), then value × 10^scale as a 16-byte little-endian integer.</summary>
    Private Sub DecimalValue(d As Decimal, scale As Integer)
        Dim text = Math.Abs(Math.Round(d, Math.Min(scale, 28), MidpointRounding.AwayFromZero)).ToString("F" & scale, Globalization.CultureInfo.InvariantCulture)
        Dim mag = BigInteger.Parse(text.Replace(".", "")).ToByteArray()
        Dim value(15) As Byte
        Array.Copy(mag, value, Math.Min(16, mag.Length))
        B(If(d < 0, 0, 1)) : Bytes(value)
    End Sub

    ''' <summary>Sends the reply as tabular-result packets (type 4) of at most packetSize bytes.</summary>
    Public Sub Send(s As Stream, packetSize As Integer)
        If Buf.Length = 0 Then Return
        Dim data = Buf.ToArray()
        Dim out As New MemoryStream
        Dim pos = 0
        Dim id = 1
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            Dim last = pos + n >= data.Length
            out.Write(New Byte() {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, CByte(id And &HFF), 0}, 0, 8)
            out.Write(data, pos, n)
            pos += n
            id += 1
            If last Then Exit Do
        Loop
        s.Write(out.ToArray(), 0, CInt(out.Length))
        Buf.SetLength(0)
    End Sub
End Class
