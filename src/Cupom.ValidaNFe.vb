' Handles one button whose click does one of two jobs, chosen by the shared field wvisualizaPDF.
' When that field is 1, the handler resets the button, writes a one-line DANFE-to-PDF command into
' ENT.Txt in the Login.wLocalACBr folder, and emails the note's -procNFe.xml file (plus its PDF if
' one exists) to the customer. Otherwise it checks the form, fills the return CFOP column and the
' per-item discounts in dgvItens, and then validates the customer's CPF/CNPJ. If that passes, it
' builds an NF-e XML document as one string and saves it to Login.wLocalNFeVali under a name taken
' from the access key. Settings come from shared fields on Login, and grid columns are read by
' fixed index.
Imports PrivoVia.ClnProduto
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Ionic.Zip

Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sending mode runs only when some other code has set wvisualizaPDF to 1. This handler
    ''' resets it to 0, so the next click goes back to validation and generation.
    ''' </summary>
    Private Sub btnValidar_Click(sender As Object, e As EventArgs) Handles btnValidar.Click

        ' Putting the flag, the button colour and the button text back to their defaults is what
        ' switches the button back to "Validar NF-e" for the next note.
        If wvisualizaPDF = 1 Then
            wvisualizaPDF = 0
            btnValidar.ForeColor = Color.Red
            btnValidar.Text = "Validar NF-e"
            ' The file is opened with append False, so each send replaces ENT.Txt with the single
            ' command line below.
            Dim wArquivoVisualizar As New StreamWriter(Login.wLocalACBr & "\ENT.Txt", False)
            ' Characters 5–6 and 7–8 of txtChavNFe are the key's year and month digits, because
            ' the text carries a three-character prefix before the 44 key digits. "20" plus those
            ' four digits gives the folder under Login.wLocalNFeXML. A key text shorter than 9
            ' characters makes Substring throw before any mail is built.
            wArquivoVisualizar.WriteLine("NFE.ImprimirDanfePDF(" & Login.wLocalNFeXML & "\20" & txtChavNFe.Text.Substring(5, 2) & txtChavNFe.Text.Substring(7, 2) & "\" & txtChavNFe.Text & "-procNFe.xml)")
            wArquivoVisualizar.Close()
            ' Both are declared outside the Try so they remain in scope for the whole block, but
            ' they are only created inside it.
            Dim Meumail As system.net.mail.MailMessage
            Dim SmtpMail As system.net.mail.SmtpClient
            Dim MeuText As String
            Try
                Meumail = New System.Net.Mail.MailMessage
                MeuText = "Nota Fiscal Gerada em: " & Date.Now & vbNewLine & "Transmitidos por: " & Login.UsernameTextBox.Text & vbNewLine & "-----------------------------------------"
                ' Month 1–9 converts to a one-character string, so a "0" is inserted to build a
                ' two-digit folder name such as year & "03". In this block the folder comes from
                ' the current date, not from the key as in the command line above.
                If Month(Date.Now).ToString.Length < 2 Then
                    ' The XML is attached without checking that it exists. If the file is missing,
                    ' the Attachment constructor throws, and the Catch below reports it as a mail
                    ' failure.
                    Meumail.Attachments.Add(New System.Net.Mail.Attachment(Login.wLocalNFeXML & "\" & Year(Date.Now) & "0" & Month(Date.Now) & "\" & txtChavNFe.Text & "-procNFe.xml"))
                    ' Substring(3, 44) drops the three-character prefix to leave the bare key for
                    ' the "-nfe.pdf" name. The PDF is attached only when it already exists, so a
                    ' mail can go out with the XML alone.
                    If File.Exists(Login.wLocalNFePDF & "\" & Year(Date.Now) & "0" & Month(Date.Now) & "\NFe\" & txtChavNFe.Text.Substring(3, 44) & "-nfe.pdf") Then Meumail.Attachments.Add(New System.Net.Mail.Attachment(Login.wLocalNFePDF & "\" & Year(Date.Now) & "0" & Month(Date.Now) & "\NFe\" & txtChavNFe.Text.Substring(3, 44) & "-nfe.pdf"))
                Else
                    Meumail.Attachments.Add(New System.Net.Mail.Attachment(Login.wLocalNFeXML & "\" & Year(Date.Now) & Month(Date.Now) & "\" & txtChavNFe.Text & "-procNFe.xml"))
                    If File.Exists(Login.wLocalNFePDF & "\" & Year(Date.Now) & Month(Date.Now) & "\NFe\" & txtChavNFe.Text.Substring(3, 44) & "-nfe.pdf") Then Meumail.Attachments.Add(New System.Net.Mail.Attachment(Login.wLocalNFePDF & "\" & Year(Date.Now) & Month(Date.Now) & "\NFe\" & txtChavNFe.Text.Substring(3, 44) & "-nfe.pdf"))
                End If
                ' The same configured address is the sender here and the user name in the SMTP
                ' credentials below.
                Meumail.From = New Net.Mail.MailAddress(Login.wwwtxtEmail)
                ' The customer is added only as Bcc, and no To address is set.
                Meumail.Bcc.Add(txtEmailCli.Text)
                Meumail.Subject = "NF-e: ( " & Trim(Login.wEmpreNome) & " )"
                Meumail.Body = MeuText
                SmtpMail = New System.Net.Mail.SmtpClient(Login.wwwSerSMTP)
                ' The stored password in Login.wwwSenhaEmail goes through Login.Crypt before it is
                ' used as the credential.
                SmtpMail.Credentials = New System.Net.NetworkCredential(Login.wwwtxtEmail, Login.Crypt(Login.wwwSenhaEmail))
                SmtpMail.EnableSsl = True
                ' Login.wwwtxtPorta is converted implicitly to the Integer port, and SSL is forced
                ' on regardless of the port.
                SmtpMail.Port = Login.wwwtxtPorta
                ' The timeout is in milliseconds, so 200000 allows up to 200 seconds.
                SmtpMail.Timeout = 200000
                ' Send is synchronous, so the form is blocked until the server accepts the mail or
                ' the timeout expires.
                SmtpMail.Send(Meumail)
                Label5.Text = "Ok.."
                MessageBox.Show("Arquivo Enviado com sucesso")
            Catch ex As Exception
                Label5.Text = "Falhou...."
                MessageBox.Show("Email Inválido ou Falha na Conexão com Internet...")
            End Try
        Else
            ' When the first character of the contributor-type combo is "1", a state registration
            ' of at least 6 characters is required. An empty combo text makes Substring throw.
            If cmbTipCont.Text.Substring(0, 1) = "1" And txtNFeIE.Text.Length < 6 Then
                MessageBox.Show("Verifique o Tipo de Identificação do Cliente", "Insc. Estadual do Cliente")
            Else
                ' Any nature of operation other than "Venda de Mercadorias" needs a referenced key
                ' in txtNFRef1 of at least 40 characters before generation continues.
                If cmbNatOper.Text <> "Venda de Mercadorias" And txtNFRef1.Text.Length < 40 Then
                    MessageBox.Show("Este tipo de NF-e precisa ser Referenciada", "Falta indentificação da NF-e Referenciada")
                Else
                    ' wdados is a shared field used as the row index by the three grid loops in
                    ' this handler, so it is reset to 0 before each one.
                    wdados = 0
                    While wdados <= dgvItens.RowCount - 1
                        ' The first four characters of column 14 choose the CFOP stored in column
                        ' 18. Any code not listed falls through to "1202". Column 18 is read later
                        ' only when the nature is "Devolução de Mercadorias". A value shorter than
                        ' four characters makes Substring throw.
                        Select Case CStr(dgvItens.Rows(wdados).Cells(14).Value).Substring(0, 4)
                            Case "1102" : dgvItens.Rows(wdados).Cells(18).Value = "5202"
                            Case "1403" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case "2102" : dgvItens.Rows(wdados).Cells(18).Value = "5202"
                            Case "5102" : dgvItens.Rows(wdados).Cells(18).Value = "5202"
                            Case "6102" : dgvItens.Rows(wdados).Cells(18).Value = "5202"
                            Case "1403" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case "5403" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case "5405" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case "6403" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case "6405" : dgvItens.Rows(wdados).Cells(18).Value = "5411"
                            Case Else
                                dgvItens.Rows(wdados).Cells(18).Value = "1202"
                        End Select
                        wdados += 1
                    End While
                    ' Reset so the discount loop starts again at row 0.
                    wdados = 0
                    ' Any error in the split ends it silently, such as a non-numeric txtTotal or
                    ' an empty wwDescPed. Rows not yet reached keep whatever column 16 already
                    ' held.
                    Try
                        ' The discount is split by each row's share of the items' total (txtTotal
                        ' plus the order discount), and the last row gets whatever remains. That
                        ' makes the shares add up exactly to txtDesconto. Example: items 100,
                        ' discount 10, rows 60 and 40 give 6 and then 10 − 6 = 4.
                        Dim wDescontoAux As String = txtDesconto.Text
                        While wdados <= dgvItens.RowCount - 1
                            If wdados = dgvItens.RowCount - 1 Then
                                dgvItens.Rows(wdados).Cells(16).Value = wDescontoAux
                            Else
                                ' Shares are rounded to cents here, so the remainder makes up what
                                ' the written vDesc values lack (10 over three rows of 10: 3.33,
                                ' 3.33, 3.34).
                                dgvItens.Rows(wdados).Cells(16).Value = Math.Round((dgvItens.Rows(wdados).Cells(6).Value / (CDbl(txtTotal.Text) + CDbl(wwDescPed))) * txtDesconto.Text, 2)
                                ' wDescontoAux is a String, so the subtraction is done numerically
                                ' by implicit conversion and the result is stored back as text for
                                ' the last row.
                                wDescontoAux = wDescontoAux - dgvItens.Rows(wdados).Cells(16).Value
                            End If
                            wdados += 1
                        End While
                    Catch ex As Exception
                    End Try

                    ' A key text longer than one character means this order already has a note, so
                    ' a second one is refused.
                    If txtChavNFe.Text.Length > 1 Then
                        MessageBox.Show("Não será possível gerar esta NFe, pois consta sua existência", "Atenção")
                    Else
                        ' Every condition must hold before anything is built: a name,
                        ' Login.wTermImpNFe = "S", and minimum lengths for address, district and
                        ' CEP. The masked CPF/CNPJ text must also be longer than 12 characters
                        ' after Trim, and that count includes the mask's punctuation.
                        If txtNome.Text.Length > 1 And Login.wTermImpNFe = "S" And txtNFeEnd.Text.Length > 5 And txtNFeBai.Text.Length > 2 And txtNFeCEP.Text.Length > 4 And Trim(mskCPF.Text).Length > 12 Then
                            Dim wVer As Integer = 1
                            ' Two validators receive the same text, one as a CPF and one as a
                            ' CNPJ. The document is accepted if either one passes, whatever
                            ' cmbCPF_CNPJ says.
                            Dim vCpfCnpj As New valida_CNPJ_CPF
                            Dim vCpfCnpj1 As New valida_CNPJ_CPF
                            vCpfCnpj1.cpf = mskCPF.Text
                            vCpfCnpj.cnpj = mskCPF.Text
                            If vCpfCnpj1.isCpfValido Or mskCPF.Text = "   .   .   -" Or mskCPF.Text = "   ,   ,   -" Or vCpfCnpj.isCnpjValido Then
                                ' Both totals are Strings holding numbers, and later arithmetic on
                                ' them relies on implicit conversion.
                                Dim wTotalProd As String = 0
                                Dim wVlTot As String = 0
                                ' wTotTrib is a shared field, so it is zeroed here to keep the tax
                                ' estimate from carrying over from an earlier generation.
                                wTotTrib = 0
                                wVlTot = 0.00
                                Dim Salva As System.IO.StreamWriter
                                Dim xml As String = ""
                                Dim xAux As String = ""

                                ' This builds the 43-digit key base: 35, yy, MM, 14 CNPJ digits,
                                ' model 55, series 001, nNF padded to 9, emission type 1, and cNF
                                ' padded to 8 from the order number. The same expression is
                                ' repeated for the Id and for cDV, so all three must stay
                                ' identical. A note or order number longer than its pad width
                                ' makes Substring throw.
                                ' Attributes use single quotes, which become double quotes at the
                                ' end. That is why apostrophes are stripped from typed text:
                                ' otherwise they would turn into stray quotes.
                                xAux = "<?xml version='1.0' encoding='UTF-8' ?>" & vbNewLine
                                ' digito is applied to the 43-digit base. Its result must be at
                                ' least 44 characters, because cDV below reads the character at
                                ' index 43 from the same call.
                                xAux &= "<NFe xmlns='http://www.portalfiscal.inf.br/nfe'>" & vbNewLine
                                ' Dots, slashes, hyphens and spaces are stripped from
                                ' Login.wEmpreCnpj so that only its digits enter the key. The same
                                ' stripping is repeated wherever the CNPJ is written.
                                xAux &= "   <infNFe Id = 'NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55" & "001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & "' versao='" & Login.wLayoutNFe & "'>" & vbNewLine
                                xAux &= "      <ide>" & vbNewLine
                                xAux &= "         <cUF>35</cUF>" & vbNewLine
                                xAux &= "         <cNF>" & ("00000000".Substring(0, 8 - txtPedido.Text.Length)) & txtPedido.Text & "</cNF>" & vbNewLine
                                xAux &= "         <natOp>" & Trim(cmbNatOper.Text) & "</natOp>" & vbNewLine
                                xAux &= "         <mod>55</mod>" & vbNewLine
                                xAux &= "         <serie>1</serie>" & vbNewLine
                                xAux &= "         <nNF>" & Trim(txtNumNota.Text) & "</nNF>" & vbNewLine
                                ' dhEmi and dhSaiEnt both come from the local clock, and "zzz"
                                ' appends the UTC offset in ±hh:mm form.
                                xAux &= "         <dhEmi>" & Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & "</dhEmi>" & vbNewLine
                                xAux &= "         <dhSaiEnt>" & Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & "</dhSaiEnt>" & vbNewLine
                                xAux &= "         <tpNF>1</tpNF>" & vbNewLine
                                xAux &= "         <idDest>1</idDest>" & vbNewLine
                                xAux &= "         <cMunFG>" & Login.wEmpcMuniFG & "</cMunFG>" & vbNewLine
                                xAux &= "         <tpImp>1</tpImp>" & vbNewLine
                                xAux &= "         <tpEmis>1</tpEmis>" & vbNewLine
                                ' Character index 43 is the 44th position, the check digit that
                                ' digito adds after the 43-digit base.
                                xAux &= "         <cDV>" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55" & "001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text).Substring(43, 1) & "</cDV>" & vbNewLine
                                ' The environment code is the first character of lblCondNFe's
                                ' text, so that label must start with the digit to be sent.
                                xAux &= "         <tpAmb>" & lblCondNFe.Text.Substring(0, 1) & "</tpAmb>" & vbNewLine
                                ' Only these two natures get finNFe 4. Every other nature, sales
                                ' included, gets 1.
                                If cmbNatOper.Text = "Devolução de Mercadorias" Or cmbNatOper.Text = "Remessa para troca em Garantia" Then
                                    xAux &= "         <finNFe>4</finNFe>" & vbNewLine
                                Else
                                    xAux &= "         <finNFe>1</finNFe>" & vbNewLine
                                End If
                                xAux &= "         <indFinal>0</indFinal>" & vbNewLine
                                ' The presence indicator is the first character of the chosen
                                ' cmbIndPres entry.
                                xAux &= "         <indPres>" & cmbIndPres.Text.Substring(0, 1) & "</indPres>" & vbNewLine
                                xAux &= "         <procEmi>0</procEmi>" & vbNewLine
                                xAux &= "         <verProc>3.10.86</verProc>" & vbNewLine
                                ' References are written inside ide, after verProc, and only for
                                ' these two natures. Each field is included only when it is longer
                                ' than 40 characters.
                                If cmbNatOper.Text = "Devolução de Mercadorias" Or cmbNatOper.Text = "Remessa para troca em Garantia" Then
                                    If txtNFRef1.Text.Length > 40 Then
                                        xAux &= "            <NFref>" & vbNewLine
                                        xAux &= "               <refNFe>" & txtNFRef1.Text & "</refNFe>" & vbNewLine
                                        xAux &= "            </NFref>" & vbNewLine
                                    End If
                                    If txtNFRef2.Text.Length > 40 Then
                                        xAux &= "            <NFref>" & vbNewLine
                                        xAux &= "               <refNFe>" & txtNFRef2.Text & "</refNFe>" & vbNewLine
                                        xAux &= "            </NFref>" & vbNewLine
                                    End If
                                End If
                                xAux &= "      </ide>" & vbNewLine
                                xAux &= "      <emit>" & vbNewLine
                                xAux &= "         <CNPJ>" & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CNPJ>" & vbNewLine
                                ' SecurityElement.Escape turns &, <, >, " and ' into entities.
                                ' Because ' becomes &apos;, the final quote replacement cannot
                                ' alter escaped company text.
                                xAux &= "         <xNome>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpreRazao)) & "</xNome>" & vbNewLine
                                xAux &= "         <xFant>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpreNome)) & "</xFant>" & vbNewLine
                                xAux &= "         <enderEmit>" & vbNewLine
                                xAux &= "            <xLgr>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpEnder)) & "</xLgr>" & vbNewLine
                                ' Street number and complement are always sent as "0" for the
                                ' issuer, and the destination block does the same.
                                xAux &= "            <nro>0</nro>" & vbNewLine
                                xAux &= "            <xCpl>0</xCpl>" & vbNewLine
                                xAux &= "            <xBairro>" & System.Security.SecurityElement.Escape(Login.wEmpBairro) & "</xBairro>" & vbNewLine
                                xAux &= "            <cMun>" & Login.wEmpcMuniFG & "</cMun>" & vbNewLine
                                ' Unlike the street and district, the municipality name and CEP go
                                ' into the XML without escaping.
                                xAux &= "            <xMun>" & Login.wEmpMunicipio & "</xMun>" & vbNewLine
                                xAux &= "            <UF>SP</UF>" & vbNewLine
                                xAux &= "            <CEP>" & Login.wEmpCEP & "</CEP>" & vbNewLine
                                xAux &= "            <cPais>1058</cPais>" & vbNewLine
                                xAux &= "            <xPais>Brasil</xPais>" & vbNewLine
                                ' Brackets, hyphens and spaces are removed so that only the phone
                                ' digits remain.
                                xAux &= "            <fone>" & Login.wEmpTel.Replace(")", "").Replace("(", "").Replace("-", "").Replace(" ", "") & "</fone>" & vbNewLine
                                xAux &= "         </enderEmit>" & vbNewLine
                                xAux &= "         <IE>" & Login.wEmpreIE.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</IE>" & vbNewLine
                                xAux &= "         <IM>" & Login.wEmpreIM.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</IM>" & vbNewLine
                                xAux &= "         <CNAE>" & Login.wEmpCNAE & "</CNAE>" & vbNewLine
                                xAux &= "         <CRT>1</CRT>" & vbNewLine
                                xAux &= "      </emit>" & vbNewLine

                                ' After the punctuation is removed, fewer than 9 characters
                                ' produces an empty <dest /> with no customer data at all.
                                If mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "").Length < 9 Then
                                    xAux &= "      <dest />" & vbNewLine
                                Else
                                    xAux &= "      <dest>" & vbNewLine
                                    ' The tag name follows the combo's choice, not which of the
                                    ' two validators accepted the number.
                                    If cmbCPF_CNPJ.Text = "CNPJ" Then
                                        xAux &= "         <CNPJ>" & mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CNPJ>" & vbNewLine
                                    Else
                                        xAux &= "         <CPF>" & mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CPF>" & vbNewLine
                                    End If
                                    ' Customer text is not escaped. Instead & becomes "e" and
                                    ' apostrophes are dropped. Replace("  ", "") deletes pairs of
                                    ' spaces rather than collapsing them, so "A  B" becomes "AB".
                                    xAux &= "         <xNome>" & Trim(txtNome.Text.Replace("  ", "").Replace("&", "e").Replace("'", "")) & "</xNome>" & vbNewLine
                                    xAux &= "         <enderDest>" & vbNewLine
                                    xAux &= "            <xLgr>" & Trim(txtNFeEnd.Text.Replace("&", "e").Replace("'", "")) & "</xLgr>" & vbNewLine
                                    xAux &= "            <nro>0</nro>" & vbNewLine
                                    xAux &= "            <xCpl>0</xCpl>" & vbNewLine
                                    ' The district is both escaped and has its double spaces
                                    ' removed.
                                    xAux &= "            <xBairro>" & System.Security.SecurityElement.Escape(Trim(txtNFeBai.Text.Replace("  ", ""))) & "</xBairro>" & vbNewLine
                                    xAux &= "            <cMun>" & txtNFeCMu.Text & "</cMun>" & vbNewLine
                                    xAux &= "            <xMun>" & Trim(txtNFeMun.Text.Replace("  ", "")) & "</xMun>" & vbNewLine
                                    xAux &= "            <UF>SP</UF>" & vbNewLine
                                    xAux &= "            <CEP>" & txtNFeCEP.Text & "</CEP>" & vbNewLine
                                    xAux &= "            <cPais>1058</cPais>" & vbNewLine
                                    xAux &= "            <xPais>Brasil</xPais>" & vbNewLine
                                    ' A phone is written only when the field has more than 5
                                    ' characters, with spaces, hyphens and brackets removed.
                                    If txtNFeTel.Text.Length > 5 Then xAux &= "            <fone>" & txtNFeTel.Text.Replace(" ", "").Replace("-", "").Replace("(", "").Replace(")", "") & "</fone>" & vbNewLine
                                    xAux &= "         </enderDest>" & vbNewLine
                                    ' A state registration shorter than 5 characters gives
                                    ' indIEDest 2 and no IE element. Otherwise indIEDest is 1 and
                                    ' the IE is sent exactly as typed. The earlier check used 6
                                    ' characters for contributor type "1".
                                    If txtNFeIE.Text.Length < 5 Then
                                        xAux &= "         <indIEDest>2</indIEDest>" & vbNewLine
                                    Else
                                        xAux &= "         <indIEDest>1</indIEDest>" & vbNewLine
                                        xAux &= "         <IE>" & txtNFeIE.Text & "</IE>" & vbNewLine
                                    End If
                                    xAux &= "      </dest>" & vbNewLine
                                End If

                                ' For each grid row, the NCM in column 12 is looked up through
                                ' ClnProduto.PesqNCM. The reader is closed at the end of every
                                ' iteration before the next query opens.
                                Dim dadosNCM As ClnProduto
                                Dim readerNCM As SqlDataReader
                                wdados = 0
                                While wdados <= dgvItens.RowCount - 1
                                    dadosNCM = New ClnProduto
                                    readerNCM = dadosNCM.PesqNCM(dgvItens.Rows(wdados).Cells(12).Value)
                                    If readerNCM.Read Then
                                        Try
                                            ' The estimate is the row value in column 6 times
                                            ' impost1/100, for example 50.00 × 12 / 100 = 6.00. If
                                            ' the lookup returns no row, wTotalProd keeps the
                                            ' previous row's value.
                                            wTotalProd = Format((CDbl(dgvItens.Rows(wdados).Cells(6).Value) * CDbl(readerNCM.Item("impost1") / 100)), "##,##0.00")
                                            ' The accumulated total keeps full precision, while
                                            ' wTotalProd is the rounded, formatted text.
                                            wTotTrib = wTotTrib + (dgvItens.Rows(wdados).Cells(6).Value * CDbl(readerNCM.Item("impost1") / 100))
                                        Catch ex As Exception
                                            wTotalProd = "0.00"
                                        End Try
                                    End If
                                    readerNCM.Close()
                                    ' The String is compared numerically with 0, and a zero value
                                    ' is normalised to "0.00".
                                    If wTotalProd = 0 Then wTotalProd = "0.00"
                                    ' Only rows whose quantity in column 3 is above zero produce a
                                    ' det. nItem follows the grid index, so a skipped row leaves
                                    ' its number unused.
                                    If dgvItens.Rows(wdados).Cells(3).Value > 0 Then
                                        xAux &= "      <det nItem='" & wdados + 1 & "'>" & vbNewLine
                                        xAux &= "         <prod>" & vbNewLine
                                        xAux &= "            <cProd>" & Trim(CStr(dgvItens.Rows(wdados).Cells(10).Value).Replace(" ", "").Replace("&", "e").Replace("'", "")) & "</cProd>" & vbNewLine
                                        ' A barcode in column 15 is sent only when it has exactly
                                        ' 13 characters. Otherwise an empty cEAN element is
                                        ' written.
                                        If CStr(dgvItens.Rows(wdados).Cells(15).Value).Length = 13 Then
                                            xAux &= "            <cEAN>" & CStr(dgvItens.Rows(wdados).Cells(15).Value) & "</cEAN>" & vbNewLine
                                        Else
                                            xAux &= "            <cEAN/>" & vbNewLine
                                        End If
                                        xAux &= "            <xProd>" & System.Security.SecurityElement.Escape(CStr(dgvItens.Rows(wdados).Cells(1).Value).Replace("  ", "")) & "</xProd>" & vbNewLine
                                        xAux &= "            <NCM>" & CStr(dgvItens.Rows(wdados).Cells(12).Value) & "</NCM>" & vbNewLine
                                        ' For returns, the CFOP comes from the column 18 value set
                                        ' at the start of generation. For warranty exchange it is
                                        ' fixed. For every other nature it is the first four
                                        ' characters of column 14.
                                        If cmbNatOper.Text = "Devolução de Mercadorias" Then
                                            xAux &= "            <CFOP>" & (CStr(dgvItens.Rows(wdados).Cells(18).Value).Substring(0, 4)) & "</CFOP>" & vbNewLine
                                        Else
                                            If cmbNatOper.Text = "Remessa para troca em Garantia" Then
                                                xAux &= "            <CFOP>5949</CFOP>" & vbNewLine
                                            Else
                                                xAux &= "            <CFOP>" & (CStr(dgvItens.Rows(wdados).Cells(14).Value).Substring(0, 4)) & "</CFOP>" & vbNewLine
                                            End If
                                        End If
                                        xAux &= "            <uCom>" & CStr(dgvItens.Rows(wdados).Cells(2).Value) & "</uCom>" & vbNewLine
                                        xAux &= "            <qCom>" & (CStr(dgvItens.Rows(wdados).Cells(3).Value).Replace(",", ".")) & "00</qCom>" & vbNewLine
                                        ' Format uses the current culture, so a comma decimal
                                        ' separator is swapped for the dot the XML needs.
                                        xAux &= "            <vUnCom>" & Format(dgvItens.Rows(wdados).Cells(4).Value, "####0.00").Replace(",", ".") & "</vUnCom>" & vbNewLine
                                        ' The grouped format is turned into plain dot-decimal text
                                        ' by removing "." and then changing "," to ".". Under a
                                        ' comma-decimal culture, 1.234,56 becomes 1234.56.
                                        xAux &= "            <vProd>" & Format((dgvItens.Rows(wdados).Cells(4).Value * dgvItens.Rows(wdados).Cells(3).Value), "##,##0.00").Replace(".", "").Replace(",", ".") & "</vProd>" & vbNewLine
                                        xAux &= "            <cEANTrib/>" & vbNewLine
                                        xAux &= "            <uTrib>UN</uTrib>" & vbNewLine
                                        xAux &= "            <qTrib>" & (CStr(dgvItens.Rows(wdados).Cells(3).Value).Replace(",", ".")) & "00</qTrib>" & vbNewLine
                                        xAux &= "            <vUnTrib>" & Format(dgvItens.Rows(wdados).Cells(4).Value, "####0.00").Replace(",", ".") & "</vUnTrib>" & vbNewLine
                                        ' vDesc is emitted only for rows whose discount in column
                                        ' 16 is above zero.
                                        If dgvItens.Rows(wdados).Cells(16).Value > 0 Then xAux &= "            <vDesc>" & Format(dgvItens.Rows(wdados).Cells(16).Value, "####0.00").Replace(",", ".") & "</vDesc>" & vbNewLine
                                        xAux &= "            <indTot>1</indTot>" & vbNewLine
                                        xAux &= "         </prod>" & vbNewLine
                                        xAux &= "         <imposto>" & vbNewLine
                                        xAux &= "            <ICMS>" & vbNewLine
                                        ' Every item gets the same ICMSSN102 group, and its CSOSN
                                        ' comes from Login.wEmpICMSNFe. The IPI, PIS and COFINS
                                        ' CSTs below also come from Login settings, not from the
                                        ' product.
                                        xAux &= "               <ICMSSN102>" & vbNewLine
                                        xAux &= "                  <orig>0</orig>" & vbNewLine
                                        xAux &= "                  <CSOSN>" & (Trim(Login.wEmpICMSNFe)) & "</CSOSN>" & vbNewLine
                                        xAux &= "               </ICMSSN102>" & vbNewLine
                                        xAux &= "            </ICMS>" & vbNewLine
                                        xAux &= "            <IPI>" & vbNewLine
                                        xAux &= "               <cEnq>999</cEnq>" & vbNewLine
                                        xAux &= "               <IPINT>" & vbNewLine
                                        xAux &= "                  <CST>" & Trim(Login.wEmpIPINFe) & "</CST>" & vbNewLine
                                        xAux &= "               </IPINT>" & vbNewLine
                                        xAux &= "            </IPI>" & vbNewLine
                                        xAux &= "            <PIS>" & vbNewLine
                                        xAux &= "               <PISNT>" & vbNewLine
                                        xAux &= "                  <CST>" & Trim(Login.wEmpPISNFe) & "</CST> " & vbNewLine
                                        xAux &= "               </PISNT>" & vbNewLine
                                        xAux &= "            </PIS>" & vbNewLine
                                        xAux &= "            <COFINS>" & vbNewLine
                                        xAux &= "               <COFINSNT>" & vbNewLine
                                        xAux &= "                  <CST>" & (Trim(Login.wEmpCOFINSNFe)) & "</CST> " & vbNewLine
                                        xAux &= "               </COFINSNT>" & vbNewLine
                                        xAux &= "            </COFINS>" & vbNewLine
                                        xAux &= "         </imposto>" & vbNewLine
                                        xAux &= "      </det>" & vbNewLine
                                        ' Only emitted rows add quantity × unit price, without
                                        ' rounding. This sum becomes the total vProd below.
                                        wVlTot = wVlTot + (dgvItens.Rows(wdados).Cells(3).Value * dgvItens.Rows(wdados).Cells(4).Value)
                                    End If
                                    wdados += 1
                                End While
                                xAux &= "      <total>" & vbNewLine
                                xAux &= "         <ICMSTot>" & vbNewLine
                                ' Most ICMS totals are fixed at 0.00. Only vProd, vDesc and vNF
                                ' are taken from the data.
                                xAux &= "            <vBC>0.00</vBC>" & vbNewLine
                                xAux &= "            <vICMS>0.00</vICMS>" & vbNewLine
                                xAux &= "            <vICMSDeson>0.00</vICMSDeson>" & vbNewLine
                                xAux &= "            <vFCPUFDest>0.00</vFCPUFDest>" & vbNewLine
                                xAux &= "            <vICMSUFDest>0.00</vICMSUFDest>" & vbNewLine
                                xAux &= "            <vICMSUFRemet>0.00</vICMSUFRemet>" & vbNewLine
                                xAux &= "            <vFCP>0.00</vFCP>" & vbNewLine
                                xAux &= "            <vBCST>0.00</vBCST>" & vbNewLine
                                xAux &= "            <vST>0.00</vST>" & vbNewLine
                                xAux &= "            <vFCPST>0.00</vFCPST>" & vbNewLine
                                xAux &= "            <vFCPSTRet>0.00</vFCPSTRet>" & vbNewLine
                                xAux &= "            <vProd>" & Format(CDbl(wVlTot), "####0.00").Replace(",", ".") & "</vProd>" & vbNewLine
                                xAux &= "            <vFrete>0.00</vFrete>" & vbNewLine
                                xAux &= "            <vSeg>0.00</vSeg>" & vbNewLine
                                ' The order discount is written as typed, with only the comma
                                ' changed to a dot.
                                xAux &= "            <vDesc>" & txtDesconto.Text.Replace(",", ".") & "</vDesc>" & vbNewLine
                                xAux &= "            <vII>0.00</vII>" & vbNewLine
                                xAux &= "            <vIPI>0.00</vIPI>" & vbNewLine
                                xAux &= "            <vIPIDevol>0.00</vIPIDevol>" & vbNewLine
                                xAux &= "            <vPIS>0.00</vPIS>" & vbNewLine
                                xAux &= "            <vCOFINS>0.00</vCOFINS>" & vbNewLine
                                xAux &= "            <vOutro>0.00</vOutro>" & vbNewLine
                                ' vNF, vOrig, vLiq and vPag all strip "." before changing "," to
                                ' ".", so a total of 1.234,56 is written as 1234.56.
                                xAux &= "            <vNF>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vNF>" & vbNewLine
                                xAux &= "         </ICMSTot>" & vbNewLine
                                xAux &= "      </total>" & vbNewLine
                                xAux &= "      <transp>" & vbNewLine
                                ' The freight mode is the first character of the chosen cmbFrete
                                ' entry. The carrier block carries only a fixed UF.
                                xAux &= "         <modFrete>" & cmbFrete.Text.Substring(0, 1) & "</modFrete>" & vbNewLine
                                xAux &= "         <transporta>" & vbNewLine
                                xAux &= "            <UF>SP</UF>" & vbNewLine
                                xAux &= "         </transporta>" & vbNewLine
                                xAux &= "      </transp>" & vbNewLine
                                xAux &= "      <cobr>" & vbNewLine
                                xAux &= "         <fat>" & vbNewLine
                                ' The invoice number repeats nNF, and original and net values are
                                ' both the order total with no invoice discount.
                                xAux &= "            <nFat>" & txtNumNota.Text & "</nFat>" & vbNewLine
                                xAux &= "            <vOrig>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vOrig>" & vbNewLine
                                xAux &= "            <vDesc>0.00</vDesc>" & vbNewLine
                                xAux &= "            <vLiq>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vLiq>" & vbNewLine
                                xAux &= "         </fat>" & vbNewLine
                                xAux &= "      </cobr>" & vbNewLine
                                xAux &= "      <pag>" & vbNewLine
                                xAux &= "         <detPag>" & vbNewLine
                                ' The payment indicator is the combo's first character, and tPag
                                ' is fixed at "01" for the whole total.
                                xAux &= "            <indPag>" & cmbIndPag.Text.Substring(0, 1) & "</indPag>" & vbNewLine
                                xAux &= "            <tPag>01</tPag>" & vbNewLine
                                xAux &= "            <vPag>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vPag>" & vbNewLine
                                xAux &= "         </detPag>" & vbNewLine
                                xAux &= "      </pag>" & vbNewLine
                                xAux &= "      <infAdic>" & vbNewLine
                                ' Notes and complement are joined with a space and trimmed, so a
                                ' blank field leaves no space at either end.
                                xAux &= "         <infCpl>" & Trim(txtNFeObs.Text.Replace("&", "e").Replace("'", "") & " " & Trim(txtComplemento.Text.Replace("&", "e").Replace("'", ""))) & "</infCpl>" & vbNewLine
                                xAux &= "      </infAdic>" & vbNewLine
                                xAux &= "   </infNFe>" & vbNewLine
                                xAux &= "</NFe>" & vbNewLine
                                xAux = Replace(xAux, "'", Chr(34))
                                ' StreamWriter's default UTF-8 has no byte-order mark and matches
                                ' the declared encoding. The file is opened only here, so a failure
                                ' while the text is built leaves no empty file behind.
                                Salva = New System.IO.StreamWriter(Login.wLocalNFeVali & "\NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55" & "001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & "-nfe.xml")
                                ' The whole document is written in one call and the file is closed
                                ' right after, which flushes it to disk.
                                Salva.Write(xAux)
                                Salva.Close()
                            Else
                                ' The message uses the combo's text, so it names whichever
                                ' document type the user selected.
                                MsgBox(cmbCPF_CNPJ.Text & " Inválido")
                                If cmbCPF_CNPJ.Text = "CNPJ" Then
                                    ' The field is reset to a blank pattern matching the chosen
                                    ' type before focus returns for re-entry.
                                    mskCPF.Text = "  ,   ,   /    -"
                                Else
                                    mskCPF.Text = "   ,   ,   -"
                                End If
                                mskCPF.Focus()
                            End If
                            ' The grid reload runs whether the XML was saved or the number was
                            ' rejected. It does not run when the order fails the required-field
                            ' check or already has a key.
                            CarregaGrid3()
                        Else
                            ' This is reached when any required customer field is too short or
                            ' Login.wTermImpNFe is not "S".
                            MessageBox.Show("Este pedido não atende as exigência para Emissão da NFe", "NFe não Gerada")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
