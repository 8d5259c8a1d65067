' Manages user accounts in a grid that is refreshed from ClnLogin.Lista after each change. New
' users are added only after a lookup finds no row for the typed name. Double-clicking a row fills
' Label5 and Label6 and enables deletion. Deletion reads those labels, so it acts on the last
' double-clicked row. Access changes are limited by the logged-in user's Login.wAcesso.
Imports System.Data.SqlClient
Public Class Usuarios

    Private Sub CarregaGrid()

        ' PREENCHER O GRID
        Dim LT As New ClnLogin
        dgv.DataSource = LT.Lista("").Tables(0)

        'AARECIA A LINHA PAR COM MESMA COR
        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray

        'LARGURA DAS COLUNAS
        dgv.Columns.Item("login").Width = 180
        dgv.Columns.Item("data").Width = 120
        dgv.Columns.Item("codigo").Width = 50

        ' Column 1 is aligned by position, so this breaks if the query's column order changes.
        With dgv.Columns.Item(1)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With

        'ESTATUS CENTRALIZADO
        With dgv.Columns.Item(2)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        End With

    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim usu As ClnLogin
        Dim sqldata As SqlDataReader

        If TextBox1.Text = "" Then
            MessageBox.Show("Digite um nome")
            TextBox1.Focus()
            Exit Sub
        End If

        If TextBox3.Text = "" Then
            MessageBox.Show("Digite um Senha")
            TextBox3.Focus()
            Exit Sub
        End If
        Dim pesquisa As New ClnLogin
        With pesquisa
            .Usuario = TextBox1.Text
        End With
        sqldata = pesquisa.PesquisaUsuario(TextBox1.Text)
        ' A readable row means the name already exists, so the form closes without saving.
        If sqldata.Read Then
            MessageBox.Show("Usuário Cadastrado..")
            Me.Close()
        Else

            usu = New ClnLogin
            With usu

                .Usuario = Trim(TextBox1.Text)
                ' The trimmed password is stored only in the form returned by Login.Crypt.
                .Senha = Login.Crypt(Trim(TextBox3.Text))
                ' Only the first character of the selected access option is stored, so options
                ' must begin with their level code.
                .Acesso = cmbAcesso.Text.Substring(0, 1)
                .Unidade = ""
                .Estatus = "A"

            End With
            usu.Gravar()
            CarregaGrid()
            TextBox1.Clear()
            TextBox3.Clear()
            TextBox1.Focus()
        End If
    End Sub
    Private Sub Usuarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregaGrid()
        cmbAcesso.SelectedIndex = 0
        btnGravar.Enabled = True
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub dgv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.DoubleClick
        Dim lg As SqlDataReader
        Dim l As New ClnLogin
        Try
            ' Cell 2 of the current row is the lookup key; any failure, including no current row,
            ' lands in the Catch.
            lg = l.ListarUsuario(CStr(dgv.CurrentRow.Cells(2).Value))
            If lg.Read Then
                Label5.Text = CStr(lg("login"))
                Label6.Text = CStr(lg("cod_usu"))
            End If
            ' Deletion is enabled only when the lookup did not throw, even if no row was read and
            ' the labels kept older values.
            btnExcluir.Enabled = True
        Catch ex As Exception
            btnExcluir.Enabled = False
        End Try
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        ' Only users whose access level is above 2 may delete.
        If Login.wAcesso > 2 Then
            Dim msg As Integer

            Try
                msg = MessageBox.Show("Deseja excluir o registro? " & Label5.Text, Label6.Text, MessageBoxButtons.YesNo)
                If msg = vbYes Then
                    Dim L As New ClnLogin
                    ' Label6 holds cod_usu from the last double-click, so deletion targets that
                    ' user.
                    L.Excluir(Label6.Text)
                    MessageBox.Show("Registro excluído com sucesso", Label6.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The grid reloads whether the user answered Yes or No.
                CarregaGrid()
            Catch ex As Exception
                MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
            End Try
        Else
            MessageBox.Show("NÃO TEM PERMISSÃO PARA EXCLUIR...")
        End If
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        Dim msg As String
        msg = "Informe o Código de Acesso.. "
        Dim acesso

        Dim Codigo As String = dgv.CurrentRow.Cells(2).Value
        Dim Acess As String = dgv.CurrentRow.Cells(4).Value
        Dim Name As String = dgv.CurrentRow.Cells(0).Value

        ' The prompt is pre-filled with the row's current access from cell 4.
        acesso = InputBox(msg, Name, Acess, 200, 200)

        ' Val compares the levels numerically, for example 5 against 3 is rejected, while text
        ' that is not a number becomes 0 and passes.
        If Val(acesso) > Val(Login.wAcesso) Then
            MessageBox.Show("Acesso maior que sua permissão..")
        Else
            Try
                Dim usu = New ClnLogin
                With usu
                    .Acesso = acesso
                    .Codigo = Codigo
                End With
                usu.AlterarAce()
            Catch ex As Exception

            End Try
        End If

        ' The grid reloads in every branch, including rejected or failed changes.
        CarregaGrid()
    End Sub
End Class
