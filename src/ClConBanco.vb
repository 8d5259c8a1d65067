Imports System.Data.SqlClient
''' <summary>
''' Connection to the database named by Login.wcxbanco, read again at every call (Login points it
''' at the licence server and back). Each reader has its own connection, closed with the reader.
''' </summary>
Public Class ClConBanco

    Private Function NovoComando(ByVal strSQL As String, ByVal parametros() As SqlParameter) As SqlCommand
        Dim cmd As New SqlCommand(strSQL, New SqlConnection(Login.wcxbanco))
        If parametros IsNot Nothing Then cmd.Parameters.AddRange(parametros)
        Return cmd
    End Function

    Public Function RetornaDataSet(ByVal strSQL As String, ByVal ParamArray parametros() As SqlParameter) As DataSet
        Dim ds As New DataSet
        Using cmd As SqlCommand = NovoComando(strSQL, parametros)
            Using da As New SqlDataAdapter(cmd)
                da.Fill(ds)
            End Using
            cmd.Connection.Dispose()
        End Using
        Return ds
    End Function

    Public Function RetornaDataReader(ByVal strSQL As String, ByVal ParamArray parametros() As SqlParameter) As SqlDataReader
        Dim cmd As SqlCommand = NovoComando(strSQL, parametros)
        cmd.Connection.Open()
        Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ''' <summary>
    ''' Runs the command and returns the number of rows it changed.
    ''' </summary>
    Public Function ExecutaComando(ByVal strSQL As String, ByVal ParamArray parametros() As SqlParameter) As Integer
        Using cmd As SqlCommand = NovoComando(strSQL, parametros)
            cmd.Connection.Open()
            ExecutaComando = cmd.ExecuteNonQuery()
            cmd.Connection.Close()
        End Using
    End Function

    ''' <summary>
    ''' Typed as Object so the (name, value) constructor is the one chosen.
    ''' </summary>
    Friend Shared Function Par(ByVal nome As String, ByVal valor As Object) As SqlParameter
        Return New SqlParameter(nome, valor)
    End Function

    ''' <summary>
    ''' An unset property goes as '' (a Nothing value would leave the parameter unsent).
    ''' </summary>
    Friend Shared Function Texto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor
    End Function

    ''' <summary>
    ''' Amounts and quantities: dot-decimal text ("1234.56"). Text with a comma is read as pt-BR
    ''' ("1.234,56", or "2,5" as typed in an InputBox). Blank counts as 0.
    ''' </summary>
    Friend Shared Function Numero(ByVal valor As String) As Decimal
        Dim texto As String = Trim(valor)
        If texto = "" Then Return 0
        If texto.Contains(",") Then texto = texto.Replace(".", "").Replace(",", ".")
        Return Decimal.Parse(texto, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
