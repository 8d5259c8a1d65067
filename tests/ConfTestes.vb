Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Conf ("Registro do Sistema") jobs: show, unlock by level and save the company row.</summary>
<Collection("Banco")>
Public Class ConfTestes

    ''' <summary>
    ''' Puts known values into the company row before the form loads. The e-mail password is stored
    ''' through Login.Crypt, and the screen must show it decrypted.
    ''' </summary>
    Private Shared Function Abre(ByVal nome As String) As Conf
        Executa("UPDATE Empresa SET Nome = @nome, Razao = 'Loja Sonda Ltda', cnpj = '12.345.678/0001-90', Telefone = '(11) 2345-6789', " &
            "unidade = '01', enderecoIP = '10.0.0.5', SenhaEmail = @senha, Email = 'loja@empresa.example', icms = '00'",
            New SqlParameter("@nome", nome), New SqlParameter("@senha", Formularios.Login.Crypt("segredo")))
        Dim f As Conf = Global.PrivoVia.My.MyProject.Forms.Conf
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Reads the first Empresa row. Abre's UPDATE has no WHERE clause, so every row holds the same
    ''' values.
    ''' </summary>
    Private Shared Function Empresa() As DataRow
        Return Tabela("SELECT * FROM Empresa").Rows(0)
    End Function

    <Fact>
    Public Sub AbreMostraDadosDaEmpresa()
        Dim f As Conf = Abre("Loja Sonda")
        Try
            Assert.Equal("Loja Sonda", f.txtNome.Text)
            Assert.Equal("12.345.678/0001-90", f.mskCNPJ.Text)
            Assert.Equal("(11) 2345-6789", f.mskTelefone.Text)
            Assert.Equal("10.0.0.5", f.txtIPServidor.Text)
            Assert.Equal("segredo", f.txtSenhaEmail.Text)
            ' The fields stay locked until Alterar is pressed.
            Assert.False(f.txtNome.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AlterarEGravarSalvaEmpresa()
        Dim f As Conf = Abre("Loja Velha")
        Try
            ' The level is set after the form opened and takes effect when Alterar is pressed.
            ' AlterarLiberaCamposPorNivel shows the same by changing it between two presses.
            Formularios.Login.wAcesso = "10"
            Aperta(f.btnAlterar)
            f.txtNome.Text = "Loja Nova"
            ' Digits typed into the mask are stored with CNPJ punctuation, 98.765.432/0001-10. The
            ' phone is left untouched and must keep its value.
            f.mskCNPJ.Text = "98765432000110"
            f.txtSenhaEmail.Text = "outra"
            f.txtICMS.Text = "40"
            f.txtUnidade.Text = "02"
            f.txtIPServidor.Text = "10.0.0.9"
            Aperta(f.btnGravar)
            Dim dados As DataRow = Empresa()
            Assert.Equal("Loja Nova", dados("Nome"))
            Assert.Equal("98.765.432/0001-10", dados("cnpj"))
            Assert.Equal("(11) 2345-6789", dados("Telefone"))
            ' The new password is compared in encrypted form, through the same Crypt.
            Assert.Equal(Formularios.Login.Crypt("outra"), dados("SenhaEmail"))
            Assert.Equal("40", dados("icms"))
            Assert.Equal("02", dados("unidade"))
            Assert.Equal("10.0.0.9", dados("enderecoIP"))
            ' After saving, Gravar and the fields lock again.
            Assert.False(f.btnGravar.Enabled)
            Assert.False(f.txtNome.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>9 and up unlock the company identity, 7 and up the e-mail and tax codes, below 7 nothing.</summary>
    <Fact>
    Public Sub AlterarLiberaCamposPorNivel()
        Dim f As Conf = Abre("Loja Niveis")
        Try
            ' At level 6, Alterar unlocks nothing. At 7, Gravar and e-mail open, but the name
            ' stays locked because it needs 9.
            Formularios.Login.wAcesso = "6"
            Aperta(f.btnAlterar)
            Assert.False(f.btnGravar.Enabled)
            Assert.False(f.txtEmail.Enabled)
            Formularios.Login.wAcesso = "7"
            Aperta(f.btnAlterar)
            Assert.True(f.btnGravar.Enabled)
            Assert.True(f.txtEmail.Enabled)
            Assert.False(f.txtNome.Enabled)
            Assert.True(f.btnAlterar.Enabled)
        Finally
            ' btnSair closes and disposes the form, which the assertion after Finally checks.
            Aperta(f.btnSair)
        End Try
        Assert.True(f.IsDisposed)
    End Sub

End Class
