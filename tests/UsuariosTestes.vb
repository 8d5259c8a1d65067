Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The Usuarios (user register) jobs, through the form's own handlers.</summary>
<Collection("Banco")>
Public Class UsuariosTestes

    ''' <summary>
    ''' Uses the project's default form instance, so each test works on the same Usuarios object
    ''' from Show until Close, and Show must run before any handler is pressed.
    ''' </summary>
    Private Shared Function Abre() As Usuarios
        Dim f As Usuarios = Global.PrivoVia.My.MyProject.Forms.Usuarios
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Finds the grid row whose first cell holds the login; First throws when no row matches, so a
    ''' missing row fails the test.
    ''' </summary>
    Private Shared Function Linha(ByVal f As Usuarios, ByVal login As String) As DataGridViewRow
        Return f.dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = login)
    End Function

    ''' <summary>
    ''' Reads the stored row straight from the Usuarios table and returns Nothing when the login is
    ''' absent, which lets tests assert that nothing was saved.
    ''' </summary>
    Private Shared Function Usuario(ByVal login As String) As DataRow
        Dim linhas As DataTable = Tabela("SELECT cod_usu, senha, acesso FROM Usuarios WHERE login = @l", New SqlParameter("@l", login))
        Return If(linhas.Rows.Count = 0, Nothing, linhas.Rows(0))
    End Function

    <Fact>
    Public Sub GravarCriaUsuarioNaLista()
        Dim f As Usuarios = Abre()
        Try
            f.TextBox1.Text = "duda"
            f.TextBox3.Text = "s3nha"
            ' Index 2 of the access combo is expected to be stored as level 3, as the assertion
            ' below checks.
            f.cmbAcesso.SelectedIndex = 2
            Aperta(f.btnGravar)
            Dim dados As DataRow = Usuario("duda")
            ' The stored password is compared with Crypt of the typed text, so the table holds the
            ' encrypted value and not "s3nha" itself.
            Assert.Equal(Formularios.Login.Crypt("s3nha"), dados("senha"))
            Assert.Equal(3, CInt(dados("acesso")))
            ' Grid column 2 must show the same cod_usu as the database row, and TextBox1 is
            ' expected to be cleared after a successful save.
            Assert.Equal(CStr(dados("cod_usu")), CStr(Linha(f, "duda").Cells(2).Value))
            Assert.Equal("", f.TextBox1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Empty name or password is refused; an existing login closes the form unsaved.</summary>
    <Fact>
    Public Sub GravarRecusaVazioELoginRepetido()
        Dim f As Usuarios = Abre()
        Try
            f.TextBox1.Text = ""
            Assert.Equal({"Digite um nome"}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnGravar)))
            f.TextBox1.Text = "edu"
            Assert.Equal({"Digite um Senha"}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnGravar)))
            ' Both refusals wrote nothing, so "edu" does not exist yet.
            Assert.Null(Usuario("edu"))
            f.TextBox3.Text = "x"
            Aperta(f.btnGravar)
            f.TextBox1.Text = "edu"
            f.TextBox3.Text = "y"
            ' Saving the same login a second time must dispose the form and keep the first
            ' password "x".
            Assert.Equal({"Usuário Cadastrado.."}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnGravar)))
            Assert.True(f.IsDisposed)
            Assert.Equal(Formularios.Login.Crypt("x"), Usuario("edu")("senha"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DuploCliqueEExcluirApagaUsuario()
        Dim f As Usuarios = Abre()
        Try
            f.TextBox1.Text = "fabi"
            f.TextBox3.Text = "x"
            Aperta(f.btnGravar)
            ' The current cell must be set before the double-click, because it decides which user
            ' is loaded into Label5.
            f.dgv.CurrentCell = Linha(f, "fabi").Cells(0)
            Dispara(f.dgv, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("fabi", f.Label5.Text)
            Assert.True(f.btnExcluir.Enabled)
            ' Level "2" is refused outright, while level "5" reaches the confirmation prompt;
            ' answering Yes deletes the row from both the table and the grid.
            Formularios.Login.wAcesso = "2"
            Assert.Equal({"NÃO TEM PERMISSÃO PARA EXCLUIR..."}, Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.btnExcluir)))
            Formularios.Login.wAcesso = "5"
            Dim textos = Responde(DialogResult.Yes, Nothing, Sub() Aperta(f.btnExcluir))
            Assert.Equal({"Deseja excluir o registro? fabi", "Registro excluído com sucesso"}, textos)
            Assert.Null(Usuario("fabi"))
            Assert.DoesNotContain("fabi", f.dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AlterarAcessoMudaNivel()
        Dim f As Usuarios = Abre()
        Try
            f.TextBox1.Text = "gabi"
            f.TextBox3.Text = "x"
            Aperta(f.btnGravar)
            Formularios.Login.wAcesso = "6"
            f.dgv.CurrentCell = Linha(f, "gabi").Cells(0)
            ' Answers the input prompt with "4" and OK, and the new level must reach both the
            ' database and grid column 4.
            Responde(DialogResult.OK, "4", Sub() Aperta(f.btnAlterar))
            Assert.Equal(4, CInt(Usuario("gabi")("acesso")))
            Assert.Equal("4", CStr(Linha(f, "gabi").Cells(4).Value))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>No operator grants a level above his own, "10" above "7" included.</summary>
    <Fact>
    Public Sub AlterarAcessoAcimaDoProprioRecusado()
        Dim f As Usuarios = Abre()
        Try
            f.TextBox1.Text = "hugo"
            f.TextBox3.Text = "x"
            Aperta(f.btnGravar)
            Formularios.Login.wAcesso = "7"
            f.dgv.CurrentCell = Linha(f, "hugo").Cells(0)
            Assert.Equal({"Acesso maior que sua permissão.."}, Responde(DialogResult.OK, "9", Sub() Aperta(f.btnAlterar)))
            Assert.Equal({"Acesso maior que sua permissão.."}, Responde(DialogResult.OK, "10", Sub() Aperta(f.btnAlterar)))
            ' Both refusals leave hugo at level 1, the level saved when the access combo was never
            ' set.
            Assert.Equal(1, CInt(Usuario("hugo")("acesso")))
        Finally
            ' Leaves through btnSair instead of Close, and the check after Finally proves that
            ' this button disposes the form.
            Aperta(f.btnSair)
        End Try
        Assert.True(f.IsDisposed)
    End Sub

End Class
