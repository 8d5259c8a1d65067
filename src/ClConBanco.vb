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

    Public Sub ExecutaComando(ByVal strSQL As String, ByVal ParamArray parametros() As SqlParameter)
        Using cmd As SqlCommand = NovoComando(strSQL, parametros)
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
        End Using
    End Sub

End Class
