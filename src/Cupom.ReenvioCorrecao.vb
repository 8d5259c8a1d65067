' Handles part of the Cupom form's NF-e screen: showing or resending an NF-e by its key, enabling
' the IE and IM fields by contributor type, and generating a correction letter (CC-e). Each button
' reads the key from txtChavNFe and exchanges text or XML files with the folders configured on
' Login, leaving the actual transmission or printing to whatever reads those folders. The
' correction letter is written twice, once in the application folder and once in the NF-e folder,
' then logged as an occurrence under the logged-in user.
Imports System.IO
Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    Private Sub btnVerNFe_Click(sender As System.Object, e As System.EventArgs) Handles btnVerNFe.Click

        Dim wNomeArquivoNFexml As String

        If txtChavNFe.Text.Length > 30 Then
            ' With the "NFe" prefix, characters 5–8 of the key are its year and month digits, so a
            ' key starting "NFe352401" is looked up in folder "202401" under wLocalNFeXML.
            wNomeArquivoNFexml = Login.wLocalNFeXML & "\" & "20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml"
            ' An existing processed XML is printed. Otherwise the note is resent by copying its
            ' XML from the application folder into wLocalNFe as "-nfe.xml".
            If File.Exists(wNomeArquivoNFexml) Then
                wvisualizaPDF = 0
                btnValidar.ForeColor = Color.Blue
                btnValidar.Text = "Enviar NF-e"
                If wvisualizaPDF = 0 Then
                    wvisualizaPDF = 1
                    ' A configured ACBr path longer than 5 characters selects ACBr. The command
                    ' file ENT.Txt is overwritten with one ImprimirDanfe call. Otherwise DANFEView
                    ' is launched directly on the same XML.
                    If Login.wLocalACBr.Length > 5 Then
                        Dim writer1 As StreamWriter
                        writer1 = New StreamWriter(Login.wLocalACBr & "\ENT.Txt", False)
                        writer1.WriteLine("NFE.ImprimirDanfe(" & Login.wLocalNFeXML & "\" & "20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml, , , ,1)")
                        writer1.Close()
                    Else
                        Shell("C:\DANFEView\DANFEView " & Login.wLocalNFeXML & "\" & "20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml", AppWinStyle.MinimizedFocus)
                    End If
                End If
            Else
                Try
                    ' CopyFile does not overwrite by default, so an earlier "-nfe.xml" for this
                    ' key, like a missing source file, ends in the failure message.
                    My.Computer.FileSystem.CopyFile(Application.StartupPath & "\" & txtChavNFe.Text & ".xml", Login.wLocalNFe & "\" & txtChavNFe.Text & "-nfe.xml")
                    MessageBox.Show("NF-e " & txtChavNFe.Text & " Reenviada", "Reenvio de NF-e")
                Catch ex As Exception
                    MessageBox.Show("Processo Não Realizado")
                End Try
                Return
            End If
        End If

    End Sub

    Private Sub cmbTipCont_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbTipCont.SelectedValueChanged
        ' Only a type whose text starts with "1" allows IE and IM. Both branches clear the fields,
        ' so any change of type discards what was typed.
        If cmbTipCont.Text.Substring(0, 1) = "1" Then
            txtNFeIE.Clear()
            txtNFeIE.Enabled = True
            txtNFeIM.Clear()
            txtNFeIM.Enabled = True
        Else
            txtNFeIE.Clear()
            txtNFeIE.Enabled = False
            txtNFeIM.Clear()
            txtNFeIM.Enabled = False
        End If


    End Sub

    Private Sub txtNFeIE_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNFeIE.KeyPress
        ' Only digits (48–57), backspace (8) and comma (44) get through. Any other character has
        ' its KeyChar overwritten.
        If ((e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(44)) Then
            e.KeyChar = ""
        End If

    End Sub

    Private Sub txtNFeIM_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNFeIM.KeyPress
        ' Same filter as the IE field.
        If ((e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(44)) Then
            e.KeyChar = ""
        End If

    End Sub

    Private Sub btnCarCor_Click(sender As System.Object, e As System.EventArgs) Handles btnCarCor.Click

        ' The key must hold "NFe" and 44 digits: the event below takes 44 characters from position 3.
        If txtChavNFe.Text.Length > 46 Then
            Dim wprompt As String = "Motivo: "
            Dim wtitle As String = "Carta de Correção (15 letras no mínimo)"
            Dim vdefaultValue As String = ""
            Dim r As Object = InputBox(wprompt, wtitle, vdefaultValue, 30, 500)

            ' A cancelled InputBox returns an empty string, so both cancel and a blank reply stop
            ' here.
            If Not Trim(r) = "" Then
                Dim rst As Integer = MessageBox.Show("Deseja realmente Emitir a Carta de Correção? ", "Carta de Correção de NF-e", MessageBoxButtons.YesNo)
                If rst = vbYes Then
                    Dim wCorpoCC As String = ""
                    ' Spaces are stripped from the key in both file names, and each writer
                    ' replaces any earlier file of that name.
                    Dim writerCC As StreamWriter = New StreamWriter(Application.StartupPath & "\" & txtChavNFe.Text.Replace(" ", "") & "-01-env-cce.txt")
                    Dim writerCC1 As StreamWriter = New StreamWriter(Login.wLocalNFe & "\" & txtChavNFe.Text.Replace(" ", "") & "-01-env-cce.txt")
                    wCorpoCC &= "idLote|00" & Trim(txtPedido.Text) & vbCrLf
                    wCorpoCC &= "evento|1" & vbCrLf
                    ' The event Id is "ID", the event type 110110, the 44-digit key and sequence
                    ' "01", giving 2+6+44+2 = 54 characters. The type and sequence agree with
                    ' tpEvento and nSeqEvento below.
                    wCorpoCC &= "Id|ID110110" & txtChavNFe.Text.Substring(3, 44) & "01" & vbCrLf
                    wCorpoCC &= "cOrgao|35" & vbCrLf
                    ' The environment is the first character of lblCondNFe.
                    wCorpoCC &= "tpAmb|" & lblCondNFe.Text.Substring(0, 1) & vbCrLf
                    ' The tag is CNPJ, and the CNPJ is stripped to digits. For
                    ' example, "12.345.678/0001-90" becomes "12345678000190".
                    wCorpoCC &= "CNPJ" & "|" & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & vbCrLf
                    wCorpoCC &= "chNFe|" & txtChavNFe.Text.Substring(3, 44) & vbCrLf
                    ' The "zzz" format adds the local UTC offset, such as "-03:00".
                    wCorpoCC &= "dhEvento|" & DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & vbCrLf
                    wCorpoCC &= "tpEvento|110110" & vbCrLf
                    wCorpoCC &= "nSeqEvento|1" & vbCrLf
                    wCorpoCC &= "verEvento|1.00" & vbCrLf
                    wCorpoCC &= "descEvento|Carta de Correcao" & vbCrLf
                    wCorpoCC &= "xCorrecao|" & Trim(r) & vbCrLf
                    wCorpoCC &= "xCondUso|A Carta de Correcao e disciplinada pelo paragrafo 1o-A do art. 7o do Convenio S/N, de 15 de dezembro de 1970 e pode ser utilizada para regularizacao de erro ocorrido na emissao de documento fiscal, desde que o erro nao esteja relacionado com: I - as variaveis que determinam o valor do imposto tais como: base de calculo, aliquota, diferenca de preco, quantidade, valor da operacao ou da prestacao; II - a correcao de dados cadastrais que implique mudanca do remetente ou do destinatario; III - a data de emissao ou de saida." & vbCrLf
                    ' Every apostrophe in the body, including the user's correction text, becomes
                    ' a double quote before writing.
                    wCorpoCC = Replace(wCorpoCC, Chr(39), Chr(34))
                    ' Both files receive the identical body. Closing each writer flushes it to
                    ' disk.
                    writerCC.Write(wCorpoCC)
                    writerCC.Close()
                    writerCC1.Write(wCorpoCC)
                    writerCC1.Close()
                    MessageBox.Show(txtChavNFe.Text, "Carta de Correção Gerada", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The occurrence is recorded only after both files are written, under the user
                    ' name from the login form.
                    Dim wLoginCC As New ClnLogin
                    With wLoginCC
                        .Usuario = Login.UsernameTextBox.Text
                        .Ocorrencia = "CC de NFe " & txtChavNFe.Text
                    End With
                    wLoginCC.GravOcorrencia()
                End If
            End If
        End If
    End Sub
End Class
