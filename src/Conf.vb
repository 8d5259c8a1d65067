' Shows and edits the company's stored settings. On load, a row from ClnVendas.VerifiEmp fills the
' boxes. Alterar unlocks fields according to Login.wAcesso. Gravar copies the boxes into a new
' ClnVendas, calls AtuDadosEmpresa and then locks the fields again. The email password passes
' through Login.Crypt both when it is shown and when it is saved.
Imports System.Data.SqlClient

Public Class Conf
    Private Sub btnSair_Click(sender As System.Object, e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub Conf_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim wSQL As String = ""

        Dim objDados As New ClnVendas

        Dim Dados As SqlDataReader

        ' Only the first row of the reader is used; if it returns no row, every box keeps its
        ' designer contents.
        Dados = objDados.VerifiEmp(wSQL)

        If Dados.Read = True Then
            txtNome.Text = Dados("nome")
            txtRazao.Text = Dados("razao")
            txtEndereco.Text = Dados("endereco")
            mskTelefone.Text = Dados("telefone")
            mskCNPJ.Text = Dados("cnpj")
            txtUnidade.Text = Dados("unidade")
            txtCodVinc.Text = Dados("ChaveVincula")
            txtCodAtiv.Text = Dados("CodigoAtivSAT")
            txtIE.Text = Dados("IE")
            txtIPServidor.Text = Dados("enderecoIP")
            txtSerSMTP.Text = Dados("ServidorSMTP")
            txtSenhaEmail.Text = Login.Crypt(CStr(Dados("SenhaEmail")))
            txtEmail.Text = Dados("Email")
            txtPorta.Text = Dados("PortaEmail")
            txtICMS.Text = Dados("icms")
            txtPis.Text = Dados("pis")
            txtCofins.Text = Dados("cofins")
        End If

    End Sub

    Private Sub btnAlterar_Click(sender As System.Object, e As System.EventArgs) Handles btnAlterar.Click
        ' The two checks add up. With wAcesso "9", both blocks run and every field unlocks. With
        ' "8", Val gives 8, so only the second block runs: Gravar and the email and tax fields
        ' unlock, the identity fields stay locked, and Alterar stays enabled. Below 7, or for
        ' non-numeric text, which Val reads as 0, nothing changes.
        If Val(Login.wAcesso) >= 9 Then
            btnAlterar.Enabled = False
            txtNome.Enabled = True
            txtRazao.Enabled = True
            txtEndereco.Enabled = True
            mskTelefone.Enabled = True
            mskCNPJ.Enabled = True
            txtIE.Enabled = True
            txtUnidade.Enabled = True
            txtIPServidor.Enabled = True
            txtCodVinc.Enabled = True
            txtCodAtiv.Enabled = True

        End If

        If Val(Login.wAcesso) >= 7 Then
            btnGravar.Enabled = True
            txtEmail.Enabled = True
            txtPorta.Enabled = True
            txtSerSMTP.Enabled = True
            txtSenhaEmail.Enabled = True
            txtCofins.Enabled = True
            txtICMS.Enabled = True
            txtPis.Enabled = True
        End If
    End Sub

    Private Sub btnGravar_Click(sender As System.Object, e As System.EventArgs) Handles btnGravar.Click
        ' Gravar is disabled at the start and stays disabled after the save; only Alterar enables
        ' it again.
        btnGravar.Enabled = False

        Dim objTrans As New ClnVendas

        With objTrans
            .Nome = Trim(txtNome.Text)
            .Endereco = Trim(txtEndereco.Text)
            .CNPJ = Trim(mskCNPJ.Text)
            .Razao = Trim(txtRazao.Text)
            .Telefone = Trim(mskTelefone.Text)
            ' The printer names here and LayoutSat below are always sent as empty strings, since
            ' this form has no boxes for them.
            .ModImpressora = ""
            .NomImpressora = ""

            ' The state registration, email, code and tax values are passed untrimmed, unlike the
            ' identity fields above.
            .InsE = txtIE.Text 'Inscrição Estadual
            .Email = txtEmail.Text
            .PortaEmail = txtPorta.Text
            .ServidorSMTP = txtSerSMTP.Text
            .SenhaEmail = Login.Crypt(txtSenhaEmail.Text)
            .CodigoAtiv = txtCodAtiv.Text
            .CodigoVinc = txtCodVinc.Text

            .ICMS = txtICMS.Text
            .PIS = txtPis.Text
            .COFINS = txtCofins.Text
            .LayoutSat = ""
            .Unidade = Trim(txtUnidade.Text)
            .EnderecoIP = Trim(txtIPServidor.Text)
        End With

        objTrans.AtuDadosEmpresa()


        ' After the save, every editable field is locked and Alterar is enabled again, so the form
        ' returns to the read-only state it has after loading.
        txtNome.Enabled = False
        txtRazao.Enabled = False
        txtEndereco.Enabled = False
        mskTelefone.Enabled = False
        mskCNPJ.Enabled = False
        txtUnidade.Enabled = False
        txtIPServidor.Enabled = False

        btnGravar.Enabled = False

        btnAlterar.Enabled = True
        txtCodVinc.Enabled = False
        txtCodAtiv.Enabled = False
        txtIE.Enabled = False
        txtEmail.Enabled = False
        txtPorta.Enabled = False
        txtSerSMTP.Enabled = False
        txtSenhaEmail.Enabled = False

        txtCofins.Enabled = False
        txtICMS.Enabled = False
        txtPis.Enabled = False

    End Sub
End Class
