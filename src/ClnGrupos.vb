Imports System.Text
Imports System.Data.SqlClient
''' <summary>
''' Product groups (table Grupos). The code is at most 2 characters: Produto shows each group as
''' code, three spaces, name, and saves the first 2 characters of that text as the product's group.
''' </summary>
Public Class ClnGrupos

    Private _cod_gru As String
    Private _grupo As String

    Public Property cod_gru() As String
        Get
            Return _cod_gru
        End Get
        Set(ByVal value As String)
            _cod_gru = value
        End Set
    End Property

    Public Property grupo() As String
        Get
            Return _grupo
        End Get
        Set(ByVal value As String)
            _grupo = value
        End Set
    End Property

    ''' <summary>
    ''' Every group whose name starts with the text ("" lists all), ordered by code.
    ''' </summary>
    Public Function ListarGrupo(ByVal nome As String) As SqlDataReader
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_gru, grupo FROM Grupos ")
        strSQL.Append(" WHERE grupo LIKE @grupo ORDER BY cod_gru")

        Dim lObjBanco As New ClConBanco
        ListarGrupo = lObjBanco.RetornaDataReader(strSQL.ToString, New SqlParameter("@grupo", Trim(nome) & "%"))
    End Function

    Public Function PesqGrupo(ByVal codigo As String) As SqlDataReader
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_gru, grupo FROM Grupos WHERE cod_gru = @cod_gru")

        Dim lObjBanco As New ClConBanco
        PesqGrupo = lObjBanco.RetornaDataReader(strSQL.ToString, New SqlParameter("@cod_gru", Trim(codigo)))
    End Function

    ''' <summary>
    ''' Grid of the Grupos screen: columns Codigo and Grupo.
    ''' </summary>
    Public Function Lista() As DataSet
        Dim strSQL As New StringBuilder
        strSQL.Append(" SELECT cod_gru AS Codigo, grupo AS Grupo FROM Grupos ORDER BY cod_gru")

        Dim lObjBanco As New ClConBanco
        Lista = lObjBanco.RetornaDataSet(strSQL.ToString)
    End Function

    Public Sub Gravar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" INSERT INTO Grupos (cod_gru, grupo) VALUES (@cod_gru, @grupo)")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@cod_gru", Trim(_cod_gru)), New SqlParameter("@grupo", Trim(_grupo)))
    End Sub

    Public Sub Alterar()
        Dim strSQL As New StringBuilder
        strSQL.Append(" UPDATE Grupos SET grupo = @grupo WHERE cod_gru = @cod_gru")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@cod_gru", Trim(_cod_gru)), New SqlParameter("@grupo", Trim(_grupo)))
    End Sub

    Public Sub Excluir(ByVal codigo As String)
        Dim strSQL As New StringBuilder
        strSQL.Append(" DELETE FROM Grupos WHERE cod_gru = @cod_gru")

        Dim lObjBanco As New ClConBanco
        lObjBanco.ExecutaComando(strSQL.ToString, New SqlParameter("@cod_gru", Trim(codigo)))
    End Sub

End Class
