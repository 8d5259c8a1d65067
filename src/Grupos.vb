''' <summary>
''' Product-group register read by Produto (ClnGrupos.ListarGrupo/PesqGrupo). The code is typed
''' here, at most 2 characters. A click on a row loads it into the fields.
''' </summary>
Public Class Grupos

    ''' <summary>
    ''' Lista takes no filter here, so every group is loaded. The Codigo and Grupo columns must be
    ''' in its table.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim Grp As New ClnGrupos
        dgv.DataSource = Grp.Lista().Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgv.Columns.Item("Codigo").Width = 60
        dgv.Columns.Item("Grupo").Width = 320
    End Sub

    ''' <summary>
    ''' Clears both fields and focuses the code, which the user types for a new group.
    ''' </summary>
    Private Sub Limpa()
        txtCodigo.Clear()
        txtGrupo.Clear()
        txtCodigo.Focus()
    End Sub

    Private Sub Grupos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CarregaGrid()
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellClick
        If dgv.CurrentRow Is Nothing Then Exit Sub
        ' Code and name are read from cells 0 and 1 by position.
        txtCodigo.Text = CStr(dgv.CurrentRow.Cells(0).Value)
        txtGrupo.Text = CStr(dgv.CurrentRow.Cells(1).Value)
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        ' Both fields must be non-blank after trimming, but the text is stored as typed,
        ' untrimmed.
        If Trim(txtCodigo.Text) = "" Or Trim(txtGrupo.Text) = "" Then
            MessageBox.Show("Digite o código e o nome do grupo")
            txtCodigo.Focus()
            Exit Sub
        End If
        Dim Grp As New ClnGrupos
        ' A row found by PesqGrupo for the typed code stops the insert, so each code is added
        ' once.
        If Grp.PesqGrupo(txtCodigo.Text).Read Then
            MessageBox.Show("Grupo já cadastrado..")
            Exit Sub
        End If
        With Grp
            .cod_gru = txtCodigo.Text
            .grupo = txtGrupo.Text
        End With
        Grp.Gravar()
        CarregaGrid()
        Limpa()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        ' Updates the name of the group whose code is in the field. The fields stay filled
        ' afterwards.
        If Trim(txtCodigo.Text) = "" Or Trim(txtGrupo.Text) = "" Then
            MessageBox.Show("Selecione um grupo")
            Exit Sub
        End If
        Dim Grp As New ClnGrupos
        With Grp
            .cod_gru = txtCodigo.Text
            .grupo = txtGrupo.Text
        End With
        Grp.Alterar()
        CarregaGrid()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        If Trim(txtCodigo.Text) = "" Then
            MessageBox.Show("Selecione um grupo")
            Exit Sub
        End If
        If MessageBox.Show("Deseja excluir o registro? " & txtGrupo.Text, txtCodigo.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim Grp As New ClnGrupos
            ' Deletes by the code in the field, whether it came from a row click or was typed.
            Grp.Excluir(txtCodigo.Text)
            CarregaGrid()
            Limpa()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
