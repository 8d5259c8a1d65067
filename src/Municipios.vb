''' <summary>
''' Municipality register (IBGE code, name, UF). Opened with ShowDialog from Cupom, picking a row
''' (Selecionar or a double-click) writes it into Cupom's txtNFeCMu, txtNFeMun and txtNFeUF and
''' closes; opened with Show from Principal it never touches Cupom.
''' </summary>
Public Class Municipios

    ''' <summary>
    ''' Reloads with the search text as Lista's filter on each call, including every keystroke
    ''' through TextChanged.
    ''' </summary>
    Private Sub CarregaGrid()
        Dim Mun As New ClnMunicipios
        dgv.DataSource = Mun.Lista(txtPesquisa.Text).Tables(0)

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan
        dgv.Columns.Item("Codigo").Width = 70
        dgv.Columns.Item("Municipio").Width = 360
        dgv.Columns.Item("UF").Width = 40
    End Sub

    Private Sub Limpa()
        txtCodigo.Clear()
        txtNome.Clear()
        txtUF.Clear()
        txtCodigo.Focus()
    End Sub

    Private Sub Municipios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Modal is True only under ShowDialog, so Selecionar is shown only when the form was
        ' opened to pick a municipality for Cupom.
        btnSelecionar.Visible = Me.Modal
        CarregaGrid()
    End Sub

    Private Sub txtPesquisa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPesquisa.TextChanged
        CarregaGrid()
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellClick
        If dgv.CurrentRow Is Nothing Then Exit Sub
        ' Cells 0, 1 and 2 hold code, name and UF by position, and Seleciona reads the same
        ' positions.
        txtCodigo.Text = CStr(dgv.CurrentRow.Cells(0).Value)
        txtNome.Text = CStr(dgv.CurrentRow.Cells(1).Value)
        txtUF.Text = CStr(dgv.CurrentRow.Cells(2).Value)
    End Sub

    Private Sub Seleciona()
        ' When the form was not opened with ShowDialog, or there is no current row, nothing is
        ' copied and the form stays open.
        If Not Me.Modal Or dgv.CurrentRow Is Nothing Then Exit Sub
        Cupom.txtNFeCMu.Text = CStr(dgv.CurrentRow.Cells(0).Value)
        Cupom.txtNFeMun.Text = CStr(dgv.CurrentRow.Cells(1).Value)
        Cupom.txtNFeUF.Text = CStr(dgv.CurrentRow.Cells(2).Value)
        ' Closing ends ShowDialog and hands control back to Cupom with its three fields filled.
        Me.Close()
    End Sub

    Private Sub btnSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelecionar.Click
        Seleciona()
    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        Seleciona()
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        ' Code and name must be non-blank, and the UF must be at least 2 characters after
        ' trimming, so a one-letter UF is refused.
        If Trim(txtCodigo.Text) = "" Or Trim(txtNome.Text) = "" Or Trim(txtUF.Text).Length < 2 Then
            MessageBox.Show("Digite o código IBGE, o município e a UF")
            txtCodigo.Focus()
            Exit Sub
        End If
        Dim Mun As New ClnMunicipios
        ' The IBGE code is the key: a row from PesqMunicipio stops the insert.
        If Mun.PesqMunicipio(txtCodigo.Text).Read Then
            MessageBox.Show("Município já cadastrado..")
            Exit Sub
        End If
        With Mun
            .Codigo = txtCodigo.Text
            .Nome = txtNome.Text
            .UF = txtUF.Text
        End With
        Mun.Gravar()
        CarregaGrid()
        Limpa()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        ' Runs the same checks as Gravar, then updates the record with the field's code without a
        ' duplicate check. The fields stay filled.
        If Trim(txtCodigo.Text) = "" Or Trim(txtNome.Text) = "" Or Trim(txtUF.Text).Length < 2 Then
            MessageBox.Show("Selecione um município")
            Exit Sub
        End If
        Dim Mun As New ClnMunicipios
        With Mun
            .Codigo = txtCodigo.Text
            .Nome = txtNome.Text
            .UF = txtUF.Text
        End With
        Mun.Alterar()
        CarregaGrid()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        If Trim(txtCodigo.Text) = "" Then
            MessageBox.Show("Selecione um município")
            Exit Sub
        End If
        ' The confirmation box is titled with the code and names the municipality. Only Yes
        ' deletes and clears.
        If MessageBox.Show("Deseja excluir o registro? " & txtNome.Text, txtCodigo.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim Mun As New ClnMunicipios
            Mun.Excluir(txtCodigo.Text)
            CarregaGrid()
            Limpa()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
