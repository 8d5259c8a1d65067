' Stand-in for Microsoft SQL Server, for tests and local runs only: it speaks enough TDS 7.4 for
' Mono's System.Data.SqlClient and runs the statements on SQLite. It is not the real product.
' Usage: SqlServer <port> <datafolder> <schema.sql>
Imports System.IO
Imports System.Text.RegularExpressions

Module Program
    Public DataFolder As String
    Private SchemaFile As String
    Private ReadOnly CreateLock As New Object

    Function Main(args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: SqlServer <port> <datafolder> <schema.sql>")
            Return 2
        End If
        DataFolder = Path.GetFullPath(args(1))
        SchemaFile = Path.GetFullPath(args(2))
        Directory.CreateDirectory(DataFolder)
        Text.Encoding.RegisterProvider(Text.CodePagesEncodingProvider.Instance)

        Escuta.Serve(Integer.Parse(args(0)), Sub(client) Call New TdsSession(client).Run())
        Return 0
    End Function

    ''' <summary>The SQLite file of a catalog, created from the schema script the first time.</summary>
    Function DatabaseFile(catalog As String) As String
        If Not Regex.IsMatch(catalog, "^[A-Za-z0-9_][A-Za-z0-9_.-]*$") Then
            Throw New SqlFault(4060, $"Cannot open database ""{catalog}"" requested by the login. The login failed.", 11)
        End If
        Dim file = Path.Combine(DataFolder, catalog & ".db")
        SyncLock CreateLock
            If Not IO.File.Exists(file) Then
                Dim tmp = file & ".new"
                If IO.File.Exists(tmp) Then IO.File.Delete(tmp)
                Try
                    Using db As New SqliteDb(tmp, catalog)
                        db.Run(TSql.Rewrite(IO.File.ReadAllText(SchemaFile)), Nothing, Sub(r)
                                                                                       End Sub)
                    End Using
                Catch ex As SqlFault
                    IO.File.Delete(tmp)
                    Throw New SqlFault(4060, $"Cannot open database ""{catalog}"": the schema script failed: {ex.Message}", 11)
                End Try
                IO.File.Move(tmp, file)
            End If
        End SyncLock
        Return file
    End Function

    Sub Log(text As String)
        Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss ") & text)
    End Sub
End Module

''' <summary>An error to send to the client as an ERROR token.</summary>
Public Class SqlFault
    Inherits Exception
    Public ReadOnly Number As Integer
    Public ReadOnly Severity As Byte

    Sub New(number As Integer, message As String, Optional severity As Byte = 16)
        MyBase.New(message)
        Me.Number = number
        Me.Severity = severity
    End Sub
End Class
