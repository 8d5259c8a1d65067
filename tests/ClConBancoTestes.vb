Imports PrivoVia

<Collection("Banco")>
Public Class ClConBancoTestes

    ''' <summary>Each reader has its own connection, so callers can keep several open at once.</summary>
    <Fact>
    Public Sub VariosLeitoresAbertosAoMesmoTempo()
        Dim banco As New ClConBanco
        Dim primeiro As SqlClient.SqlDataReader = banco.RetornaDataReader("SELECT Nome, numnfe FROM Empresa")
        Dim segundo As SqlClient.SqlDataReader = banco.RetornaDataReader("SELECT numnfe FROM Empresa")
        Assert.True(segundo.Read())
        Assert.True(primeiro.Read())
        Assert.Equal(0, segundo("numnfe"))
        Assert.Equal(0, primeiro("numnfe"))
        primeiro.Close()
        segundo.Close()
    End Sub
End Class
