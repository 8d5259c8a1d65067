' Stand-in for Microsoft SQL Server, for tests and local runs only (TDS over SQLite); not the real product.
' One SQLite connection per client connection. Statements run through SQLite's C API (prepare with
' tail, step, declared column types), which keeps per-statement row counts and types like decimal(18,2).
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Enum ColKind
    Int4
    Int8
    Bit
    Float
    DateTime
    [Decimal]
    NVarChar
    VarBinary
End Enum

Public Class ColumnInfo
    Public Name As String
    Public Kind As ColKind
    Public Precision As Byte = 38
    Public Scale As Byte
    Public Max As Boolean     ' nvarchar(max) / varbinary(max) on the wire
    Public PadTo As Integer   ' char(n): SQL Server pads with spaces
End Class

''' <summary>What one statement produced: a result set, or a count for INSERT/UPDATE/DELETE.</summary>
Public Class StmtResult
    Public Columns As List(Of ColumnInfo)
    Public Rows As List(Of Object())
    Public CurCmd As Integer
    Public Count As Long = -1
End Class

Public Class SqliteDb
    Implements IDisposable

    Private ReadOnly Conn As SqliteConnection
    Private ReadOnly Db As IntPtr
    Private ReadOnly FilePath As String
    Private ReadOnly Catalog As String
    Private ReadOnly LikeCache As New Dictionary(Of String, Regex)
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private Shared ReadOnly BackupRx As New Regex("^\s*BACKUP\s+DATABASE\s+(\[[^\]]+\]|\w+)\s+TO\s+DISK\s*=\s*(@\w+|'(?:[^']|'')*')(\s+WITH\s+INIT)?\s*;?\s*$", RegexOptions.IgnoreCase)
    Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d(:\d\d(\.\d+)?)?$")
    Private Shared ReadOnly DateFormats As String() = {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm",
        "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy HH:mm", "dd/MM/yyyy"}

    Sub New(file As String, catalog As String)
        FilePath = file
        Me.Catalog = catalog
        Conn = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = False}.ToString())
        Conn.Open()
        Db = Conn.Handle.DangerousGetHandle()
        ' Case-insensitive like SQL Server's default collation, trailing spaces ignored as in its = .
        Conn.CreateCollation("NOCASE", Function(a, b) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), Inv, CompareOptions.IgnoreCase))
        Conn.CreateFunction(Of String, String, Long?)("like", AddressOf LikeMatch, True)
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000;"
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Conn.Dispose()
    End Sub

    ''' <summary>LIKE with % and _, case-insensitive beyond ASCII (ç/Ç).</summary>
    Private Function LikeMatch(pattern As String, value As String) As Long?
        If pattern Is Nothing OrElse value Is Nothing Then Return Nothing
        Dim rx As Regex = Nothing
        If Not LikeCache.TryGetValue(pattern, rx) Then
            Dim sb As New StringBuilder("^")
            For Each c In pattern
                ' Only % and _ are wildcards here, and square brackets match themselves, while SQL
                ' Server's LIKE treats [abc] and [^abc] as character sets.
                sb.Append(If(c = "%"c, ".*", If(c = "_"c, ".", Regex.Escape(c.ToString()))))
            Next
            rx = New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
            LikeCache(pattern) = rx
        End If
        Return If(rx.IsMatch(value), 1L, 0L)
    End Function

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return sqlite3_get_autocommit(Db) = 0
        End Get
    End Property

    ''' <summary>Runs a batch that has already been rewritten (TSql.Rewrite), one result per statement.</summary>
    Public Sub Run(sql As String, params As Dictionary(Of String, Object), onResult As Action(Of StmtResult))
        ' BACKUP is recognised only when it is the whole batch; inside a larger batch it reaches
        ' SQLite and fails as a syntax error, whereas SQL Server runs it there too.
        Dim bm = BackupRx.Match(sql)
        If bm.Success Then
            Backup(bm, params)
            onResult(New StmtResult)
            Return
        End If
        Dim bytes = Encoding.UTF8.GetBytes(sql)
        Dim h = GCHandle.Alloc(bytes, GCHandleType.Pinned)
        Try
            Dim base = h.AddrOfPinnedObject().ToInt64()
            Dim pos = 0L
            Do While pos < bytes.Length
                Dim stmt, tail As IntPtr
                ' Any error throws out of the whole batch, so later statements never run; SQL
                ' Server by default ends only the failing statement for errors such as a key
                ' violation and goes on with the batch.
                If sqlite3_prepare_v2(Db, New IntPtr(base + pos), CInt(bytes.Length - pos), stmt, tail) <> 0 Then Throw LastError()
                pos = tail.ToInt64() - base
                If stmt = IntPtr.Zero Then Continue Do
                Try
                    onResult(RunStatement(stmt, params))
                Finally
                    sqlite3_finalize(stmt)
                End Try
            Loop
        Finally
            h.Free()
        End Try
    End Sub

    Private Function RunStatement(stmt As IntPtr, params As Dictionary(Of String, Object)) As StmtResult
        Bind(stmt, params)
        Dim n = sqlite3_column_count(stmt)
        Dim rows As New List(Of Object())
        Do
            Dim rc = sqlite3_step(stmt)
            If rc = 101 Then Exit Do
            If rc <> 100 Then Throw LastError()
            Dim row(n - 1) As Object
            For c = 0 To n - 1
                row(c) = RawValue(stmt, c)
            Next
            rows.Add(row)
        Loop
        Dim r As New StmtResult
        Dim verb = Regex.Match(Marshal.PtrToStringUTF8(sqlite3_sql(stmt)), "^[\s(]*(\w+)").Groups(1).Value.ToUpperInvariant()
        If n > 0 Then
            r.Columns = Enumerable.Range(0, n).Select(Function(c) Describe(stmt, c, rows)).ToList()
            For Each row In rows
                For c = 0 To n - 1
                    row(c) = Convert(row(c), r.Columns(c))
                Next
            Next
            r.Rows = rows
            r.CurCmd = &HC1
            r.Count = rows.Count
        ElseIf verb = "INSERT" OrElse verb = "UPDATE" OrElse verb = "DELETE" Then
            r.CurCmd = If(verb = "INSERT", &HC3, If(verb = "UPDATE", &HC5, &HC4))
            r.Count = sqlite3_changes(Db)
        End If
        Return r
    End Function

    ''' <summary>Binds @name parameters by name (case-insensitive, as in T-SQL).</summary>
    Private Sub Bind(stmt As IntPtr, params As Dictionary(Of String, Object))
        For k = 1 To sqlite3_bind_parameter_count(stmt)
            Dim name = Marshal.PtrToStringUTF8(sqlite3_bind_parameter_name(stmt, k))
            Dim v As Object = Nothing
            If name Is Nothing Then Throw New SqlFault(102, "Incorrect syntax near '?'.", 15)
            If params Is Nothing OrElse Not params.TryGetValue(name, v) Then
                Throw New SqlFault(137, $"Must declare the scalar variable ""{name}"".", 15)
            End If
            Dim rc As Integer
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                rc = sqlite3_bind_null(stmt, k)
            ElseIf TypeOf v Is Long Then
                rc = sqlite3_bind_int64(stmt, k, CLng(v))
            ElseIf TypeOf v Is Boolean Then
                rc = sqlite3_bind_int64(stmt, k, If(CBool(v), 1, 0))
            ElseIf TypeOf v Is Double OrElse TypeOf v Is Decimal Then
                ' Decimal values are bound as double, so digits beyond about 15 significant ones
                ' are lost, while SQL Server keeps decimal values exact.
                rc = sqlite3_bind_double(stmt, k, CDbl(v))
            ElseIf TypeOf v Is Date Then
                Dim t = Encoding.UTF8.GetBytes(DateText(CDate(v)))
                rc = sqlite3_bind_text(stmt, k, t, t.Length, New IntPtr(-1))
            ElseIf TypeOf v Is Byte() Then
                Dim b = CType(v, Byte())
                rc = sqlite3_bind_blob(stmt, k, b, b.Length, New IntPtr(-1))
            Else
                Dim t = Encoding.UTF8.GetBytes(v.ToString())
                rc = sqlite3_bind_text(stmt, k, t, t.Length, New IntPtr(-1))
            End If
            If rc <> 0 Then Throw LastError()
        Next
    End Sub

    ''' <summary>Stored form of datetime values: ISO text, milliseconds only when not zero.</summary>
    Public Shared Function DateText(d As Date) As String
        ' Milliseconds are kept exactly, so 12:00:00.005 stays .005, while SQL Server's datetime
        ' rounds to steps of .000, .003 or .007 seconds (.005 becomes .007).
        Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Inv)
    End Function

    Private Shared Function RawValue(stmt As IntPtr, c As Integer) As Object
        Select Case sqlite3_column_type(stmt, c)
            Case 1 : Return sqlite3_column_int64(stmt, c)
            Case 2 : Return sqlite3_column_double(stmt, c)
            Case 3
                Dim p = sqlite3_column_text(stmt, c)
                Return Marshal.PtrToStringUTF8(p, sqlite3_column_bytes(stmt, c))
            Case 4
                Dim p = sqlite3_column_blob(stmt, c)
                Dim b(sqlite3_column_bytes(stmt, c) - 1) As Byte
                If b.Length > 0 Then Marshal.Copy(p, b, 0, b.Length)
                Return b
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>The TDS type of a column: from its declared type, or for expressions from its values.</summary>
    Private Shared Function Describe(stmt As IntPtr, c As Integer, rows As List(Of Object())) As ColumnInfo
        Dim col As New ColumnInfo With {.Name = If(Marshal.PtrToStringUTF8(sqlite3_column_name(stmt, c)), "")}
        Dim d = If(Marshal.PtrToStringUTF8(sqlite3_column_decltype(stmt, c)), "").ToLowerInvariant()
        Dim values = rows.Select(Function(r) r(c)).Where(Function(v) v IsNot Nothing).ToList()
        Dim m = Regex.Match(d, "\((\d+)\s*(?:,\s*(\d+))?\)")
        If d.Contains("date") OrElse d.Contains("time") Then
            ' Declared date, time, datetime2 and smalldatetime columns all go out as datetime,
            ' unlike SQL Server, which sends each of these with its own type.
            col.Kind = ColKind.DateTime
        ElseIf d.Contains("money") Then
            col.Kind = ColKind.Decimal
            col.Scale = 4
        ElseIf d.StartsWith("decimal") OrElse d.StartsWith("numeric") Then
            col.Kind = ColKind.Decimal
            ' Only the scale is taken from the declaration; the precision stays 38, so
            ' decimal(18,2) is reported as decimal(38,2), unlike SQL Server.
            If m.Groups(2).Success Then col.Scale = Byte.Parse(m.Groups(2).Value)
        ElseIf d = "bit" Then
            col.Kind = ColKind.Bit
        ElseIf d.Contains("int") Then
            ' tinyint and smallint also contain "int" and go out as int here, while SQL Server
            ' sends them as their own narrower types.
            col.Kind = If(d.Contains("bigint") OrElse values.Any(Function(v) TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue)), ColKind.Int8, ColKind.Int4)
        ElseIf d.Contains("char") OrElse d.Contains("text") OrElse d.Contains("clob") Then
            col.Kind = ColKind.NVarChar
            ' Declared lengths are not enforced because SQLite ignores them, so longer text is
            ' stored whole, while SQL Server rejects it with a truncation error.
            If m.Success AndAlso Regex.IsMatch(d, "^n?char\b") Then col.PadTo = Integer.Parse(m.Groups(1).Value)
        ElseIf d.Contains("float") OrElse d.Contains("real") OrElse d.Contains("double") Then
            col.Kind = ColKind.Float
        ElseIf d.Contains("binary") OrElse d.Contains("blob") OrElse d.Contains("image") Then
            col.Kind = ColKind.VarBinary
        ElseIf values.Count = 0 OrElse values.All(Function(v) TypeOf v Is Long) Then
            ' Expression columns: typed from their values; all-NULL is int, as SQL Server types SELECT NULL.
            col.Kind = If(values.Any(Function(v) CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue), ColKind.Int8, ColKind.Int4)
        ElseIf values.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
            ' Sums and other arithmetic on money/decimal columns come back from SQLite as REAL:
            ' sent as decimal with 2 to 6 decimals (as many as the values need).
            col.Kind = ColKind.Decimal
            ' SQL Server derives a result's precision and scale from the operands' types; here the
            ' scale follows the values, so the same query can report different scales on different
            ' data.
            col.Scale = CByte(Math.Max(2, values.Max(Function(v) Decimals(v))))
        ElseIf values.All(Function(v) TypeOf v Is String AndAlso (IsoDate.IsMatch(CStr(v)) OrElse CStr(v) = "")) AndAlso values.Any(Function(v) CStr(v) <> "") Then
            col.Kind = ColKind.DateTime   ' e.g. MAX(data) or ISNULL(data, '')
        ElseIf values.All(Function(v) TypeOf v Is Byte()) Then
            col.Kind = ColKind.VarBinary
        Else
            col.Kind = ColKind.NVarChar
        End If
        If col.Kind = ColKind.NVarChar OrElse col.Kind = ColKind.VarBinary Then
            col.Max = values.Any(Function(v) If(TypeOf v Is Byte(), CType(v, Byte()).Length > 8000, v.ToString().Length > 4000))
        End If
        Return col
    End Function

    Private Shared Function Decimals(v As Object) As Integer
        Dim s = Math.Round(System.Convert.ToDecimal(v), 6).ToString(Inv)
        Return If(s.Contains("."c), s.Length - s.IndexOf("."c) - 1, 0)
    End Function

    ''' <summary>A stored SQLite value as the .NET value the column's TDS type carries (Nothing = NULL).</summary>
    Private Shared Function Convert(v As Object, col As ColumnInfo) As Object
        If v Is Nothing Then Return Nothing
        Dim s = TryCast(v, String)
        Dim dbl As Double
        Select Case col.Kind
            Case ColKind.Int4, ColKind.Int8
                If TypeOf v Is Long Then Return v
                If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
                ' Text that does not parse as a number comes back as NULL here; SQL Server never
                ' stores such text in an int column and refuses it with a conversion error.
                Return If(s IsNot Nothing AndAlso Double.TryParse(s, NumberStyles.Float, Inv, dbl), CObj(CLng(Math.Truncate(dbl))), Nothing)
            Case ColKind.Bit
                If s IsNot Nothing Then Return s.Trim() = "1" OrElse s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase)
                Return If(TypeOf v Is Byte(), False, System.Convert.ToDouble(v) <> 0)
            Case ColKind.Float
                If s Is Nothing Then Return If(TypeOf v Is Byte(), Nothing, CObj(System.Convert.ToDouble(v)))
                Return If(Double.TryParse(s, NumberStyles.Float, Inv, dbl), CObj(dbl), Nothing)
            Case ColKind.Decimal
                Dim dec As Decimal
                If s Is Nothing Then Return If(TypeOf v Is Byte(), Nothing, CObj(System.Convert.ToDecimal(v)))
                Return If(Decimal.TryParse(s, NumberStyles.Float, Inv, dec), CObj(dec), Nothing)
            Case ColKind.DateTime
                Dim dt As Date
                If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New Date(1900, 1, 1).AddDays(System.Convert.ToDouble(v))
                If s Is Nothing Then Return Nothing
                If s.Trim() = "" Then Return New Date(1900, 1, 1)   ' as SQL Server converts ''
                ' Text that matches none of DateFormats comes back as NULL; SQL Server holds only
                ' valid datetimes and refuses such text at insert with a conversion error.
                Return If(Date.TryParseExact(s.Trim(), DateFormats, Inv, DateTimeStyles.None, dt), CObj(dt), Nothing)
            Case ColKind.NVarChar
                If TypeOf v Is Double Then s = CDbl(v).ToString("R", Inv)
                If TypeOf v Is Byte() Then s = Encoding.UTF8.GetString(CType(v, Byte()))
                If s Is Nothing Then s = v.ToString()
                Return If(col.PadTo > s.Length, s.PadRight(col.PadTo), s)
            Case Else
                Return If(TypeOf v Is Byte(), v, Encoding.UTF8.GetBytes(v.ToString()))
        End Select
    End Function

    ''' <summary>BACKUP DATABASE [x] TO DISK = path [WITH INIT]: a copy of the database file (VACUUM INTO)
    ''' at the path mapped into the data folder, C:\Backup\a.bak -> backup/C/Backup/a.bak. An existing
    ''' file is replaced (SQL Server without WITH INIT would append a backup set).</summary>
    Private Sub Backup(m As Match, params As Dictionary(Of String, Object))
        Dim name = m.Groups(1).Value.Trim("["c, "]"c)
        If Not name.Equals(Catalog, StringComparison.OrdinalIgnoreCase) Then
            Throw New SqlFault(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.")
        End If
        Dim target = m.Groups(2).Value
        If target.StartsWith("@") Then
            Dim v As Object = Nothing
            If params Is Nothing OrElse Not params.TryGetValue(target, v) Then Throw New SqlFault(137, $"Must declare the scalar variable ""{target}"".", 15)
            target = If(v Is Nothing, "", v.ToString())
        Else
            target = target.Substring(1, target.Length - 2).Replace("''", "'")
        End If
        Dim parts = target.Replace("/"c, "\"c).Split("\"c).Select(Function(p) p.TrimEnd(":"c)).
            Where(Function(p) p <> "" AndAlso p <> "." AndAlso p <> "..").ToList()
        If parts.Count = 0 Then Throw New SqlFault(3201, $"Cannot open backup device '{target}'.")
        parts.InsertRange(0, {Program.DataFolder, "backup"})
        Dim file = Path.Combine(parts.ToArray())
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Try
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = "VACUUM INTO $f"
                cmd.Parameters.AddWithValue("$f", file)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As SqliteException
            Throw New SqlFault(3013, "BACKUP DATABASE is terminating abnormally. " & ex.Message)
        End Try
    End Sub

    ''' <summary>SQLite's last error as the SQL Server error a client would see.</summary>
    Private Function LastError() As SqlFault
        Dim msg = Marshal.PtrToStringUTF8(sqlite3_errmsg(Db))
        Dim m = Regex.Match(msg, "^no such table: (?:\w+\.)?(.+)$")
        If m.Success Then Return New SqlFault(208, $"Invalid object name '{m.Groups(1).Value}'.")
        m = Regex.Match(msg, "^no such column: (.+)$")
        If m.Success Then Return New SqlFault(207, $"Invalid column name '{m.Groups(1).Value}'.")
        m = Regex.Match(msg, "^UNIQUE constraint failed: (\w+)\.")
        If m.Success Then Return New SqlFault(2627, $"Violation of PRIMARY KEY or UNIQUE KEY constraint. Cannot insert duplicate key in object 'dbo.{m.Groups(1).Value}'. ({msg})", 14)
        m = Regex.Match(msg, "^NOT NULL constraint failed: (\w+)\.(\w+)")
        If m.Success Then Return New SqlFault(515, $"Cannot insert the value NULL into column '{m.Groups(2).Value}', table '{Catalog}.dbo.{m.Groups(1).Value}'; column does not allow nulls.")
        m = Regex.Match(msg, "near ""(.*)"": syntax error|^(incomplete input)")
        If m.Success Then Return New SqlFault(102, $"Incorrect syntax near '{m.Groups(1).Value}'. ({msg})", 15)
        m = Regex.Match(msg, "^table (\S+) already exists")
        If m.Success Then Return New SqlFault(2714, $"There is already an object named '{m.Groups(1).Value.Trim(""""c)}' in the database.")
        Return New SqlFault(50000, msg)
    End Function

    ' SQLite's C API (the e_sqlite3 library that Microsoft.Data.Sqlite brings along).
    Private Const Lib_ As String = "e_sqlite3"
    <DllImport(Lib_)> Private Shared Function sqlite3_prepare_v2(db As IntPtr, sql As IntPtr, nByte As Integer, ByRef stmt As IntPtr, ByRef tail As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_finalize(stmt As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_step(stmt As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_sql(stmt As IntPtr) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_errmsg(db As IntPtr) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_changes(db As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_get_autocommit(db As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_parameter_count(stmt As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_parameter_name(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_null(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_int64(stmt As IntPtr, i As Integer, v As Long) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_double(stmt As IntPtr, i As Integer, v As Double) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_text(stmt As IntPtr, i As Integer, v As Byte(), n As Integer, destructor As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_bind_blob(stmt As IntPtr, i As Integer, v As Byte(), n As Integer, destructor As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_count(stmt As IntPtr) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_name(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_decltype(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_type(stmt As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_int64(stmt As IntPtr, i As Integer) As Long
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_double(stmt As IntPtr, i As Integer) As Double
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_text(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_blob(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(Lib_)> Private Shared Function sqlite3_column_bytes(stmt As IntPtr, i As Integer) As Integer
    End Function
End Class
