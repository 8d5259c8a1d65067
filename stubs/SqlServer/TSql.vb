' Stand-in for Microsoft SQL Server, for tests and local runs only (TDS over SQLite); not the real product.
' The T-SQL the program uses, rewritten into SQLite's dialect before SQLite sees it.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Public Module TSql
    Private Const I As RegexOptions = RegexOptions.IgnoreCase
    Private ReadOnly SetAside As New Regex("'(?:[^']|'')*'?|\[[^\]]*\]?|""[^""]*""?|--[^\n]*|/\*.*?(?:\*/|$)", RegexOptions.Singleline)
    Private ReadOnly Placeholder As New Regex("\u0001(\d+)\u0002")
    Private ReadOnly DateLiteral As New Regex("^'(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2}))?)?'$")
    Private ReadOnly TopRx As New Regex("\bSELECT(\s+DISTINCT)?\s+TOP\s*(?:\(\s*(\d+|@\w+)\s*\)|(\d+|@\w+))\s*", I)
    Private ReadOnly CreateTableRx As New Regex("\bCREATE\s+TABLE\s+[^(;]+\(", I)
    Private ReadOnly TextTypeRx As New Regex("^(\s*\S+\s+(?:n?(?:var)?char|n?text)\b(?:\s*\(\s*\w+\s*\))?)", I)

    ''' <summary>Rewrites a batch. String literals, [names], "names" and comments are set aside first,
    ''' so the rewrites only touch code; dd/MM/yyyy[ HH:mm[:ss]] literals come back as ISO text.</summary>
    Public Function Rewrite(sql As String) As String
        Dim kept As New List(Of String)
        Dim code = SetAside.Replace(sql, Function(m)
                                              kept.Add(m.Value)
                                              Return ChrW(1) & (kept.Count - 1) & ChrW(2)
                                          End Function)
        code = Regex.Replace(code, "^\s*GO\s*$", ";", I Or RegexOptions.Multiline)
        code = Regex.Replace(code, "\bSET\s+NOCOUNT\s+(ON|OFF)\b\s*;?", "", I)
        code = Regex.Replace(code, "\bISNULL\s*\(", "IFNULL(", I)
        code = Regex.Replace(code, "\bGETDATE\s*\(\s*\)", "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))", I)
        code = Regex.Replace(code, "\bSCOPE_IDENTITY\s*\(\s*\)|@@IDENTITY\b", "last_insert_rowid()", I)
        code = Regex.Replace(code, "\bn?varchar\s*\(\s*max\s*\)", "text", I)
        code = RewriteTop(code)
        code = CreateTableRx.Replace(code, AddressOf MarkCreateTable)
        code = RewriteCreateTables(code)
        Return Placeholder.Replace(code, Function(m) DateToIso(kept(Integer.Parse(m.Groups(1).Value))))
    End Function

    ''' <summary>'25/12/2024' becomes '2024-12-25 00:00:00', the form datetime values are stored in.</summary>
    Private Function DateToIso(literal As String) As String
        Dim m = DateLiteral.Match(literal)
        If Not m.Success Then Return literal
        Dim g = Function(k As Integer) If(m.Groups(k).Success, Integer.Parse(m.Groups(k).Value), 0)
        Try
            Return "'" & New DateTime(g(3), g(2), g(1), g(4), g(5), g(6)).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
        Catch ex As ArgumentOutOfRangeException
            Return literal
        End Try
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n, also in sub-selects
    ''' (the LIMIT goes before the closing parenthesis or ';' that ends the select).</summary>
    Private Function RewriteTop(code As String) As String
        Dim ms = TopRx.Matches(code)
        For k = ms.Count - 1 To 0 Step -1
            Dim m = ms(k)
            Dim n = m.Groups(2).Value & m.Groups(3).Value
            Dim depth = 0
            Dim e = m.Index + m.Length
            Do While e < code.Length
                Dim ch = code(e)
                If ch = "("c Then depth += 1
                If ch = ")"c Then
                    If depth = 0 Then Exit Do
                    depth -= 1
                End If
                If ch = ";"c AndAlso depth = 0 Then Exit Do
                e += 1
            Loop
            Dim body = code.Substring(m.Index + m.Length, e - m.Index - m.Length).TrimEnd()
            code = code.Substring(0, m.Index) & "SELECT" & m.Groups(1).Value & " " & body & " LIMIT " & n & code.Substring(e)
        Next
        Return code
    End Function

    Private Function MarkCreateTable(m As Match) As String
        Return m.Value & ChrW(3)
    End Function

    ''' <summary>In each CREATE TABLE: an IDENTITY int column becomes INTEGER PRIMARY KEY AUTOINCREMENT
    ''' (other PRIMARY KEY clauses of the table are dropped, SQLite allows one), text columns get
    ''' COLLATE NOCASE (SQL Server's default collation is case-insensitive), [NON]CLUSTERED goes.</summary>
    Private Function RewriteCreateTables(code As String) As String
        Dim start = code.IndexOf(ChrW(3))
        Do While start >= 0
            Dim depth = 0
            Dim e = start + 1
            Dim parts As New List(Of String)
            Dim partStart = e
            Do While e < code.Length
                Dim ch = code(e)
                If ch = "("c Then depth += 1
                If ch = ")"c Then
                    If depth = 0 Then Exit Do
                    depth -= 1
                End If
                If ch = ","c AndAlso depth = 0 Then
                    parts.Add(code.Substring(partStart, e - partStart))
                    partStart = e + 1
                End If
                e += 1
            Loop
            parts.Add(code.Substring(partStart, e - partStart))
            Dim hasIdentity = parts.Any(Function(p) Regex.IsMatch(p, "\bIDENTITY\b", I))
            Dim defs As New List(Of String)
            For Each p In parts
                Dim d = Regex.Replace(p, "\b(NON)?CLUSTERED\b", "", I)
                If Regex.IsMatch(d, "\bIDENTITY\b", I) Then
                    d = Regex.Replace(d, "\bIDENTITY\s*(\(\s*\d+\s*,\s*\d+\s*\))?", "", I)
                    d = Regex.Replace(d, "\bPRIMARY\s+KEY\b", "", I)
                    d = New Regex("\b(big|small|tiny)?int(eger)?\b", I).Replace(d, "INTEGER PRIMARY KEY AUTOINCREMENT", 1)
                ElseIf hasIdentity AndAlso Regex.IsMatch(d, "^\s*(CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\b", I) Then
                    Continue For
                ElseIf Not Regex.IsMatch(d, "\bCOLLATE\b", I) Then
                    d = TextTypeRx.Replace(d, "$1 COLLATE NOCASE")
                End If
                defs.Add(d)
            Next
            code = code.Substring(0, start) & String.Join(",", defs) & code.Substring(e)
            start = code.IndexOf(ChrW(3))
        Loop
        Return code
    End Function
End Module
