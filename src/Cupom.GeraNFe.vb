' Turns the current order on the form into an NF-e XML document and saves it, then books the note
' and prepares the form for the next order. The click handler first checks the form, then rewrites
' grid cells 18 and 16 of every row. It then stops if a note already exists for the order, checks
' that the customer's data is complete, and validates the CPF or CNPJ. It builds the XML as one
' string from the form, the grid and the shared Login fields, and writes it to two files. After
' that it advances the database numbering, logs the event, stores the key on the order, reloads
' the next note number and clears the form. The row index wdados and the tax accumulator wTotTrib
' are not declared here; this handler resets each one before it uses it.
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml.Serialization
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Imports Ionic.Zip

Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

    Private Sub btnGerNFe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerNFe.Click
        ' Holds the discount still left to hand out while the rows are walked; it starts as the
        ' text of txtDesconto.
        Dim desconto As String

        ' A contributor type starting with "1" needs an IE of at least six characters. The same
        ' type later sets indFinal to 0 and writes indIEDest 1 together with this IE.
        If cmbTipCont.Text.Substring(0, 1) = "1" And txtNFeIE.Text.Length < 6 Then
            MessageBox.Show("Verifique o Tipo de Identificação do Cliente", "Insc. Estadual do Cliente")
            Exit Sub
        End If

        ' Any nature other than plain sales needs a first reference of at least 40 characters.
        ' Only the return and warranty natures later copy it into NFref, and only when it is
        ' longer than 40 characters, with its spaces removed.
        If cmbNatOper.Text <> "Venda de Mercadorias" And txtNFRef1.Text.Length < 40 Then
            MessageBox.Show("Este tipo de NF-e precisa ser Referenciada", "Falta indentificação da NF-e Referenciada")
            Exit Sub
        End If

        If txtNFeUF.Text.Length < 2 Then
            MessageBox.Show("Faltam dados do Destinatário a serem informados", "Verifique a Aba Destinatário")
            Exit Sub
        End If

        ' The button is disabled before the checks that follow, and nothing in this handler
        ' enables it again. Every later exit therefore leaves it disabled.
        Me.btnGerNFe.Enabled = False

        wvisualizaPDF = 0

        wdados = 0
        Dim wcfop As String
        ' Maps the first four characters of cell 14 into cell 18 for every row. Codes 1102, 2102,
        ' 5102 and 6102 become 5202; 1403, 5403, 5405, 6403 and 6405 become 5411; anything else
        ' becomes 1202. Example: a row with 5405 gets 5411. Cell 18 is read again only when the
        ' nature is "Devolução de Mercadorias". A cell 14 shorter than four characters throws
        ' here, outside any Try.
        While wdados <= dgvItens.RowCount - 1

            wcfop = CType(dgvItens.Rows(wdados).Cells(14).Value, String).Substring(0, 4)
            If wcfop = "1102" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5202"
            ElseIf wcfop = "1403" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"
            ElseIf wcfop = "2102" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5202"
            ElseIf wcfop = "5102" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5202"
            ElseIf wcfop = "6102" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5202"

            ElseIf wcfop = "1403" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"
            ElseIf wcfop = "5403" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"
            ElseIf wcfop = "5405" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"
            ElseIf wcfop = "6403" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"
            ElseIf wcfop = "6405" Then
                dgvItens.Rows(wdados).Cells(18).Value = "5411"

            Else
                dgvItens.Rows(wdados).Cells(18).Value = "1202"
            End If

            wdados = wdados + 1
        End While

        wdados = 0
        Try
            desconto = txtDesconto.Text
            ' Every row except the last gets a share of the discount in proportion to cell 6 over
            ' the items' total (txtTotal plus the order discount), rounded to cents. The last row
            ' gets whatever remains, so the shares add up to txtDesconto. Example: items 100,
            ' discount 10, rows of 30 and 70 give 3, then 10 - 3 = 7; three rows of 10 with 10 off
            ' give 3.33, 3.33, 3.34. The values pass through late-bound string and number
            ' conversions. An exception stops the loop with no message, and rows not yet reached
            ' keep their earlier cell 16.
            While wdados <= dgvItens.RowCount - 1
                If wdados = dgvItens.RowCount - 1 Then
                    dgvItens.Rows(wdados).Cells(16).Value = desconto
                Else
                    dgvItens.Rows(wdados).Cells(16).Value = Math.Round(dgvItens.Rows(wdados).Cells(6).Value / (CDbl(txtTotal.Text) + CDbl(wwDescPed)) * txtDesconto.Text, 2)
                    desconto = desconto - dgvItens.Rows(wdados).Cells(16).Value
                End If

                wdados = wdados + 1
            End While
        Catch ex As Exception
        End Try

        ' This check runs after cells 16 and 18 have already been rewritten, so a refused order
        ' still keeps the new cell values. Generation is refused while txtChavNFe holds more than
        ' one character, and the success path below fills it.
        If txtChavNFe.Text.Length > 1 Then
            MessageBox.Show("Não será possível gerar esta NFe, pois consta sua existência", "Atenção")
            Exit Sub
        End If

        ' Every condition must hold: name, terminal permission "S", address, district, CEP, city
        ' code, and a trimmed document longer than 12 characters (a typed CPF such as
        ' 123.456.789-09 has 14). VB "And" does not short-circuit, so every Trim runs even when an
        ' earlier test already fails.
        If txtNome.Text.Length > 1 And Login.wTermImpNFe = "S" And Trim(txtNFeEnd.Text).Length > 5 And Trim(txtNFeBai.Text).Length > 2 And Trim(txtNFeCEP.Text).Length > 4 And Trim(txtNFeCMu.Text).Length > 2 And Trim(mskCPF.Text).Length > 12 Then

            Dim wsequen As Integer
            wsequen = 1

            ' Refresh paints the progress form at once, because the rest of the handler runs on
            ' the UI thread and no messages are processed until it returns.
            Emitindo.Show()
            Emitindo.Refresh()

            ' The same text is given to one validator as a CPF and to another as a CNPJ. The check
            ' below accepts it if either one passes, so the choice in cmbCPF_CNPJ does not decide
            ' the validation.
            Dim validadorcpf As New valida_CNPJ_CPF
            Dim validadorcnpj As New valida_CNPJ_CPF
            validadorcpf.cpf = mskCPF.Text
            validadorcnpj.cnpj = mskCPF.Text


            If validadorcpf.isCpfValido = True Or mskCPF.Text = "   .   .   -" Or mskCPF.Text = "   ,   ,   -" Or validadorcnpj.isCnpjValido = True Then

                '--Imprime--
                Dim cln_Vendas As New ClnVendas

                With cln_Vendas
                    .NumPedido = Trim(txtPedido.Text)
                    .Impresso = "I"
                End With

                Dim vICMS As String = 0
                ' wTotTrib gains, for each grid row whose NCM lookup returns a row, cell 6 times
                ' that row's impost1 percentage.
                wTotTrib = 0
                ' rvTotalNota is a String. The item loop adds to it with late-bound arithmetic, so
                ' each running sum is turned back into text and parsed again, both in the next
                ' step and by CDbl at the totals.
                Dim rvTotalNota As String = 0

                rvTotalNota = 0.0
                Dim wbandeira As String = ""

                Dim arquivox As System.IO.StreamWriter
                Dim arquivoy As System.IO.StreamWriter

                Dim infNFe As String = ""

                ' Attributes are written with single quotes, and the whole string swaps them for
                ' double quotes at the end. For this reason, apostrophes in user text are removed
                ' or escaped before they are appended.
                infNFe = infNFe & "<?xml version='1.0' encoding='UTF-8' ?>" & vbCrLf
                infNFe = infNFe & "<NFe xmlns='http://www.portalfiscal.inf.br/nfe'>" & vbCrLf

                ' The access key is built from "35", the two-digit year, the two-digit month, the
                ' CNPJ digits, "55001", the note number padded to nine digits, "1" and the order
                ' number padded to eight digits. digito turns it into the Id. Example: note "123"
                ' gives "000000123" and order "4567" gives "00004567". A number longer than its
                ' width makes Substring throw. The same expression is repeated for cDV, both file
                ' names, the message and the stored key, and each copy reads Date.Now again.
                infNFe = infNFe & "   <infNFe Id = 'NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & "' versao='" & Login.wLayoutNFe & "'>" & vbCrLf
                infNFe = infNFe & "      <ide>" & vbCrLf
                infNFe = infNFe & "         <cUF>35</cUF>" & vbCrLf

                ' cNF repeats the eight-digit padded order number that closes the key.
                infNFe = infNFe & "         <cNF>" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text & "</cNF>" & vbCrLf
                infNFe = infNFe & "         <natOp>" & Trim(cmbNatOper.Text) & "</natOp>" & vbCrLf

                infNFe = infNFe & "         <mod>55</mod>" & vbCrLf
                infNFe = infNFe & "         <serie>1</serie>" & vbCrLf
                infNFe = infNFe & "         <nNF>" & Trim(txtNumNota.Text) & "</nNF>" & vbCrLf
                ' The "zzz" specifier appends the machine's UTC offset as +hh:mm or -hh:mm. The
                ' two elements read the clock separately.
                infNFe = infNFe & "         <dhEmi>" & Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & "</dhEmi>" & vbCrLf
                infNFe = infNFe & "         <dhSaiEnt>" & Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") & "</dhSaiEnt>" & vbCrLf
                infNFe = infNFe & "         <tpNF>1</tpNF>" & vbCrLf
                infNFe = infNFe & "         <idDest>1</idDest>" & vbCrLf

                infNFe = infNFe & "         <cMunFG>" & Login.wEmpcMuniFG & "</cMunFG>" & vbCrLf

                infNFe = infNFe & "         <tpImp>1</tpImp>" & vbCrLf
                infNFe = infNFe & "         <tpEmis>1</tpEmis>" & vbCrLf
                ' The string passed to digito has 29 fixed characters plus the CNPJ digits. cDV
                ' takes the character at index 43 of digito's result, so that result must be at
                ' least 44 characters long.
                infNFe = infNFe & "         <cDV>" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text).Substring(43, 1) & "</cDV>" & vbCrLf
                ' tpAmb is the first character of lblCondNFe. This label is compared elsewhere
                ' with "2 - Homologação" and is reloaded from the database column modonfe after
                ' each note.
                infNFe = infNFe & "         <tpAmb>" & lblCondNFe.Text.Substring(0, 1) & "</tpAmb>" & vbCrLf

                ' finNFe depends only on the exact nature text: 4 for returns, 3 for warranty
                ' shipments and 1 for every other nature.
                If cmbNatOper.Text = "Devolução de Mercadorias" Then
                    infNFe = infNFe & "         <finNFe>4</finNFe>" & vbCrLf
                ElseIf cmbNatOper.Text = "Remessa para troca em Garantia" Then
                    infNFe = infNFe & "         <finNFe>3</finNFe>" & vbCrLf
                Else
                    infNFe = infNFe & "         <finNFe>1</finNFe>" & vbCrLf
                End If
                If cmbTipCont.Text.Substring(0, 1) = "1" Then
                    infNFe = infNFe & "         <indFinal>0</indFinal>" & vbCrLf
                Else
                    infNFe = infNFe & "         <indFinal>1</indFinal>" & vbCrLf
                End If

                infNFe = infNFe & "         <indPres>" & cmbIndPres.Text.Substring(0, 1) & "</indPres>" & vbCrLf
                infNFe = infNFe & "         <procEmi>0</procEmi>" & vbCrLf
                infNFe = infNFe & "         <verProc>3.10.86</verProc>" & vbCrLf
                ' At most two references are written, one for each reference box that holds more
                ' than 40 characters.
                If cmbNatOper.Text = "Devolução de Mercadorias" Or cmbNatOper.Text = "Remessa para troca em Garantia" Then
                    If txtNFRef1.Text.Length > 40 Then
                        infNFe = infNFe & "            <NFref>" & vbCrLf
                        infNFe = infNFe & "               <refNFe>" & txtNFRef1.Text.Replace(" ", "") & "</refNFe>" & vbCrLf
                        infNFe = infNFe & "            </NFref>" & vbCrLf
                    End If
                    If txtNFRef2.Text.Length > 40 Then
                        infNFe = infNFe & "            <NFref>" & vbCrLf
                        infNFe = infNFe & "               <refNFe>" & txtNFRef2.Text.Replace(" ", "") & "</refNFe>" & vbCrLf
                        infNFe = infNFe & "            </NFref>" & vbCrLf
                    End If
                End If
                infNFe = infNFe & "      </ide>" & vbCrLf

                ' The issuer block comes entirely from the Login fields. SecurityElement.Escape
                ' turns an apostrophe into &apos;, so escaped fields are not affected by the later
                ' quote swap. xMun, CEP and cMun are inserted without escaping.
                infNFe = infNFe & "      <emit>" & vbCrLf
                infNFe = infNFe & "         <CNPJ>" & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CNPJ>" & vbCrLf
                infNFe = infNFe & "         <xNome>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpreRazao)) & "</xNome>" & vbCrLf
                infNFe = infNFe & "         <xFant>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpreNome)) & "</xFant>" & vbCrLf
                infNFe = infNFe & "         <enderEmit>" & vbCrLf
                infNFe = infNFe & "            <xLgr>" & System.Security.SecurityElement.Escape(Trim(Login.wEmpEnder)) & "</xLgr>" & vbCrLf
                infNFe = infNFe & "            <nro>.</nro>" & vbCrLf
                infNFe = infNFe & "            <xCpl>0</xCpl>" & vbCrLf
                infNFe = infNFe & "            <xBairro>" & System.Security.SecurityElement.Escape(Login.wEmpBairro) & "</xBairro>" & vbCrLf
                infNFe = infNFe & "            <cMun>" & Login.wEmpcMuniFG & "</cMun>" & vbCrLf
                infNFe = infNFe & "            <xMun>" & Login.wEmpMunicipio & "</xMun>" & vbCrLf
                infNFe = infNFe & "            <UF>SP</UF>" & vbCrLf
                infNFe = infNFe & "            <CEP>" & Login.wEmpCEP & "</CEP>" & vbCrLf
                infNFe = infNFe & "            <cPais>1058</cPais>" & vbCrLf
                infNFe = infNFe & "            <xPais>Brasil</xPais>" & vbCrLf
                ' Removes brackets, dashes and spaces, so "(11) 2222-3333" becomes "1122223333".
                infNFe = infNFe & "            <fone>" & Login.wEmpTel.Replace(")", "").Replace("(", "").Replace("-", "").Replace(" ", "").Replace("-", "") & "</fone>" & vbCrLf
                infNFe = infNFe & "         </enderEmit>" & vbCrLf
                infNFe = infNFe & "         <IE>" & Login.wEmpreIE.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</IE>" & vbCrLf
                ' IM and CNAE are written together, and only when the CNAE has more than three
                ' characters. IM is written even if it is empty.
                If Login.wEmpCNAE.Length > 3 Then
                    infNFe = infNFe & "         <IM>" & Login.wEmpreIM.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</IM>" & vbCrLf
                    infNFe = infNFe & "         <CNAE>" & Login.wEmpCNAE & "</CNAE>" & vbCrLf
                End If
                infNFe = infNFe & "         <CRT>1</CRT>" & vbCrLf
                infNFe = infNFe & "      </emit>" & vbCrLf

                ' When fewer than nine characters remain after separators are removed, an empty
                ' dest element is written. Example: "123.456.789-09" leaves 11 digits, so the full
                ' recipient block is built.
                If mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "").Length < 9 Then
                    infNFe = infNFe & "      <dest />" & vbCrLf
                Else
                    infNFe = infNFe & "      <dest>" & vbCrLf
                    ' The tag name comes from the combo text, not from the validator that accepted
                    ' the number.
                    If cmbCPF_CNPJ.Text = "CNPJ" Then
                        infNFe = infNFe & "         <CNPJ>" & mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CNPJ>" & vbCrLf
                    Else
                        infNFe = infNFe & "         <CPF>" & mskCPF.Text.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "</CPF>" & vbCrLf
                    End If
                    ' In the "2 - Homologação" mode the recipient name is replaced by the fixed
                    ' text. Only the name is replaced; the other recipient fields still carry the
                    ' form data.
                    If lblCondNFe.Text = "2 - Homologação" Then
                        infNFe = infNFe & "         <xNome>NF-E EMITIDA EM AMBIENTE DE HOMOLOGACAO - SEM VALOR FISCAL</xNome>" & vbCrLf
                    Else
                        ' Double spaces are removed, "&" becomes "e" and apostrophes are dropped,
                        ' so the name cannot break the markup or the quote swap.
                        infNFe = infNFe & "         <xNome>" & Trim(txtNome.Text.Replace("  ", "").Replace("&", "e").Replace("'", "")) & "</xNome>" & vbCrLf
                    End If
                    infNFe = infNFe & "         <enderDest>" & vbCrLf
                    infNFe = infNFe & "            <xLgr>" & Trim(txtNFeEnd.Text.Replace("&", "e").Replace("'", "")) & "</xLgr>" & vbCrLf
                    infNFe = infNFe & "            <nro>0</nro>" & vbCrLf
                    infNFe = infNFe & "            <xCpl>0</xCpl>" & vbCrLf
                    infNFe = infNFe & "            <xBairro>" & System.Security.SecurityElement.Escape(Trim(txtNFeBai.Text.Replace("  ", ""))) & "</xBairro>" & vbCrLf
                    infNFe = infNFe & "            <cMun>" & txtNFeCMu.Text & "</cMun>" & vbCrLf
                    infNFe = infNFe & "            <xMun>" & Trim(txtNFeMun.Text.Replace("  ", "")) & "</xMun>" & vbCrLf
                    infNFe = infNFe & "            <UF>" & Trim(txtNFeUF.Text.Replace("  ", "")) & "</UF>" & vbCrLf
                    infNFe = infNFe & "            <CEP>" & Trim(txtNFeCEP.Text).Replace("-", "") & "</CEP>" & vbCrLf
                    infNFe = infNFe & "            <cPais>1058</cPais>" & vbCrLf
                    infNFe = infNFe & "            <xPais>Brasil</xPais>" & vbCrLf
                    If Trim(txtNFeTel.Text).Length > 5 Then
                        infNFe = infNFe & "            <fone>" & Trim(txtNFeTel.Text).Replace(" ", "").Replace("-", "").Replace("(", "").Replace(")", "").Replace("-", "") & "</fone>" & vbCrLf
                    End If
                    infNFe = infNFe & "         </enderDest>" & vbCrLf
                    ' Type "1" writes indIEDest 1 with the IE checked at the top. Other types
                    ' write their first character and no IE.
                    If cmbTipCont.Text.Substring(0, 1) = "1" Then
                        infNFe = infNFe & "         <indIEDest>1</indIEDest>" & vbCrLf
                        infNFe = infNFe & "         <IE>" & txtNFeIE.Text & "</IE>" & vbCrLf
                    Else
                        infNFe = infNFe & "         <indIEDest>" & cmbTipCont.Text.Substring(0, 1) & "</indIEDest>" & vbCrLf
                    End If
                    infNFe = infNFe & "      </dest>" & vbCrLf
                End If

                wdados = 0
                ' Emits one det element per grid row with a positive quantity in cell 3. It also
                ' sums the product total and, through the NCM lookup, the tax estimate.
                While wdados <= dgvItens.RowCount - 1

                    Dim rvdI As New ClnProduto
                    ' Cell 12 (the NCM) is looked up for every row, including rows that are
                    ' skipped later. The reader is closed before the XML for the row is written.
                    Dim rvReaderI As SqlDataReader = rvdI.PesqNCM(dgvItens.Rows(wdados).Cells(12).Value)
                    If rvReaderI.Read Then
                        Try
                            ' A conversion failure leaves wTotTrib unchanged for this row and sets
                            ' vICMS to "0.00".
                            vICMS = Format(CDbl(dgvItens.Rows(wdados).Cells(6).Value) * CDbl(rvReaderI("impost1") / 100), "##,##0.00")
                            wTotTrib = wTotTrib + (dgvItens.Rows(wdados).Cells(6).Value * CDbl(rvReaderI("impost1") / 100))
                        Catch ex As Exception
                            vICMS = "0.00"
                        End Try
                    End If
                    rvReaderI.Close()
                    If vICMS = 0 Then
                        vICMS = "0.00"
                    End If

                    If dgvItens.Rows(wdados).Cells(3).Value > 0 Then
                        ' nItem is the grid row index plus one. Skipped rows therefore leave gaps:
                        ' quantities 2, 0 and 1 produce items 1 and 3.
                        infNFe = infNFe & "      <det nItem='" & wdados + 1 & "'>" & vbCrLf
                        infNFe = infNFe & "         <prod>" & vbCrLf
                        infNFe = infNFe & "            <cProd>" & Trim(CType(dgvItens.Rows(wdados).Cells(10).Value, String).Replace(" ", "").Replace("&", "e").Replace("'", "")) & "</cProd>" & vbCrLf
                        If CType(dgvItens.Rows(wdados).Cells(15).Value, String).Length = 13 Then
                            infNFe = infNFe & "            <cEAN/>" & vbCrLf
                        Else
                            infNFe = infNFe & "            <cEAN/>" & vbCrLf
                        End If

                        infNFe = infNFe & "            <xProd>" & System.Security.SecurityElement.Escape(CType(dgvItens.Rows(wdados).Cells(1).Value, String).Replace("  ", "")) & "</xProd>" & vbCrLf
                        infNFe = infNFe & "            <NCM>" & CType(dgvItens.Rows(wdados).Cells(12).Value, String) & "</NCM>" & vbCrLf
                        ' The CFOP depends on the nature. Returns use the mapped cell 18, warranty
                        ' uses 5949, and fixed assets and demonstration returns pick 5551/6551 or
                        ' 5913/6913 by whether the recipient UF is exactly "SP". Every other
                        ' nature uses cell 14. Example: fixed asset to "MG" gives 6551.
                        If cmbNatOper.Text = "Devolução de Mercadorias" Then
                            infNFe = infNFe & "            <CFOP>" & CType(dgvItens.Rows(wdados).Cells(18).Value, String).Substring(0, 4) & "</CFOP>" & vbCrLf
                        ElseIf cmbNatOper.Text = "Remessa para troca em Garantia" Then
                            infNFe = infNFe & "            <CFOP>5949</CFOP>" & vbCrLf
                        ElseIf cmbNatOper.Text = "Venda de Ativo Imobilizado" Then
                            If txtNFeUF.Text = "SP" Then
                                infNFe = infNFe & "            <CFOP>5551</CFOP>" & vbCrLf
                            Else
                                infNFe = infNFe & "            <CFOP>6551</CFOP>" & vbCrLf
                            End If
                        ElseIf cmbNatOper.Text = "Retorno de mercadoria ou bem recebido em demonstração" Then
                            If txtNFeUF.Text = "SP" Then
                                infNFe = infNFe & "            <CFOP>5913</CFOP>" & vbCrLf
                            Else
                                infNFe = infNFe & "            <CFOP>6913</CFOP>" & vbCrLf
                            End If
                        Else
                            infNFe = infNFe & "            <CFOP>" & CType(dgvItens.Rows(wdados).Cells(14).Value, String).Substring(0, 4) & "</CFOP>" & vbCrLf
                        End If

                        infNFe = infNFe & "            <uCom>" & CType(dgvItens.Rows(wdados).Cells(2).Value, String) & "</uCom>" & vbCrLf
                        ' The quantity keeps its cell text, with a comma changed to a dot and "00"
                        ' appended. Example: "1,5" becomes "1.500".
                        infNFe = infNFe & "            <qCom>" & CType(dgvItens.Rows(wdados).Cells(3).Value, String).Replace(",", ".") & "00</qCom>" & vbCrLf
                        infNFe = infNFe & "            <vUnCom>" & Format(dgvItens.Rows(wdados).Cells(4).Value, "####0.00").Replace(",", ".") & "</vUnCom>" & vbCrLf
                        ' The product is formatted with thousands grouping. The dots are then
                        ' removed and the comma becomes a dot, which assumes a culture with dot
                        ' grouping and comma decimals. Example: 1234.5 becomes "1.234,50" and then
                        ' "1234.50".
                        infNFe = infNFe & "            <vProd>" & Format(dgvItens.Rows(wdados).Cells(4).Value * dgvItens.Rows(wdados).Cells(3).Value, "##,##0.00").Replace(".", "").Replace(",", ".") & "</vProd>" & vbCrLf
                        infNFe = infNFe & "            <cEANTrib/>" & vbCrLf
                        infNFe = infNFe & "            <uTrib>UN</uTrib>" & vbCrLf
                        infNFe = infNFe & "            <qTrib>" & CType(dgvItens.Rows(wdados).Cells(3).Value, String).Replace(",", ".") & "00</qTrib>" & vbCrLf
                        infNFe = infNFe & "            <vUnTrib>" & Format(dgvItens.Rows(wdados).Cells(4).Value, "####0.00").Replace(",", ".") & "</vUnTrib>" & vbCrLf

                        ' An item discount appears only if cell 16 is positive and does not round
                        ' to 0.00. Because the last row takes the remainder, it can hold a value
                        ' that is not a whole number of cents.
                        If dgvItens.Rows(wdados).Cells(16).Value > 0 Then
                            If Format(dgvItens.Rows(wdados).Cells(16).Value, "####0.00").Replace(",", ".") <> "0.00" Then
                                infNFe = infNFe & "            <vDesc>" & Format(dgvItens.Rows(wdados).Cells(16).Value, "####0.00").Replace(",", ".") & "</vDesc>" & vbCrLf
                            End If
                        End If

                        infNFe = infNFe & "            <indTot>1</indTot>" & vbCrLf
                        infNFe = infNFe & "         </prod>" & vbCrLf
                        infNFe = infNFe & "         <imposto>" & vbCrLf

                        infNFe = infNFe & "            <ICMS>" & vbCrLf

                        ' Every item gets the same ICMS, IPI, PIS and COFINS codes, read from the
                        ' issuer's Login settings.
                        infNFe = infNFe & "               <ICMSSN102>" & vbCrLf
                        infNFe = infNFe & "                  <orig>0</orig>" & vbCrLf
                        infNFe = infNFe & "                  <CSOSN>" & Trim(Login.wEmpICMSNFe) & "</CSOSN>" & vbCrLf
                        infNFe = infNFe & "               </ICMSSN102>" & vbCrLf

                        infNFe = infNFe & "            </ICMS>" & vbCrLf

                        infNFe = infNFe & "            <IPI>" & vbCrLf
                        infNFe = infNFe & "               <cEnq>999</cEnq>" & vbCrLf

                        infNFe = infNFe & "               <IPINT>" & vbCrLf
                        infNFe = infNFe & "                  <CST>" & Trim(Login.wEmpIPINFe) & "</CST>" & vbCrLf
                        infNFe = infNFe & "               </IPINT>" & vbCrLf

                        infNFe = infNFe & "            </IPI>" & vbCrLf

                        infNFe = infNFe & "            <PIS>" & vbCrLf
                        infNFe = infNFe & "               <PISNT>" & vbCrLf
                        infNFe = infNFe & "                  <CST>" & Trim(Login.wEmpPISNFe) & "</CST> " & vbCrLf
                        infNFe = infNFe & "               </PISNT>" & vbCrLf
                        infNFe = infNFe & "            </PIS>" & vbCrLf

                        infNFe = infNFe & "            <COFINS>" & vbCrLf
                        infNFe = infNFe & "               <COFINSNT>" & vbCrLf
                        infNFe = infNFe & "                  <CST>" & Trim(Login.wEmpCOFINSNFe) & "</CST> " & vbCrLf
                        infNFe = infNFe & "               </COFINSNT>" & vbCrLf
                        infNFe = infNFe & "            </COFINS>" & vbCrLf

                        infNFe = infNFe & "         </imposto>" & vbCrLf
                        infNFe = infNFe & "      </det>" & vbCrLf

                        ' Adds quantity times unit price without rounding, and only for rows that
                        ' were emitted. The result feeds the total vProd below.
                        rvTotalNota = rvTotalNota + (dgvItens.Rows(wdados).Cells(3).Value * dgvItens.Rows(wdados).Cells(4).Value)
                    End If
                    wdados = wdados + 1
                End While

                infNFe = infNFe & "      <total>" & vbCrLf
                infNFe = infNFe & "         <ICMSTot>" & vbCrLf
                infNFe = infNFe & "            <vBC>0.00</vBC>" & vbCrLf
                infNFe = infNFe & "            <vICMS>0.00</vICMS>" & vbCrLf
                infNFe = infNFe & "            <vICMSDeson>0.00</vICMSDeson>" & vbCrLf
                infNFe = infNFe & "            <vFCPUFDest>0.00</vFCPUFDest>" & vbCrLf
                infNFe = infNFe & "            <vICMSUFDest>0.00</vICMSUFDest>" & vbCrLf
                infNFe = infNFe & "            <vICMSUFRemet>0.00</vICMSUFRemet>" & vbCrLf
                infNFe = infNFe & "            <vFCP>0.00</vFCP>" & vbCrLf
                infNFe = infNFe & "            <vBCST>0.00</vBCST>" & vbCrLf
                infNFe = infNFe & "            <vST>0.00</vST>" & vbCrLf
                infNFe = infNFe & "            <vFCPST>0.00</vFCPST>" & vbCrLf
                infNFe = infNFe & "            <vFCPSTRet>0.00</vFCPSTRet>" & vbCrLf
                ' CDbl parses the accumulated text in the current culture before it is formatted
                ' with two decimals.
                infNFe = infNFe & "            <vProd>" & Format(CDbl(rvTotalNota), "####0.00").Replace(",", ".") & "</vProd>" & vbCrLf

                infNFe = infNFe & "            <vFrete>0.00</vFrete>" & vbCrLf
                infNFe = infNFe & "            <vSeg>0.00</vSeg>" & vbCrLf
                ' The note-level discount is the raw text of txtDesconto with its comma changed to
                ' a dot. This is the figure that the per-item cell 16 shares were made to add up
                ' to.
                infNFe = infNFe & "            <vDesc>" & txtDesconto.Text.Replace(",", ".") & "</vDesc>" & vbCrLf

                infNFe = infNFe & "            <vII>0.00</vII>" & vbCrLf
                infNFe = infNFe & "            <vIPI>0.00</vIPI>" & vbCrLf
                infNFe = infNFe & "            <vIPIDevol>0.00</vIPIDevol>" & vbCrLf
                infNFe = infNFe & "            <vPIS>0.00</vPIS>" & vbCrLf
                infNFe = infNFe & "            <vCOFINS>0.00</vCOFINS>" & vbCrLf
                infNFe = infNFe & "            <vOutro>0.00</vOutro>" & vbCrLf
                ' vNF removes dots and changes the comma to a dot, so "1.234,50" becomes
                ' "1234.50". The same conversion is used for vOrig, vLiq and vPag.
                infNFe = infNFe & "            <vNF>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vNF>" & vbCrLf
                infNFe = infNFe & "         </ICMSTot>" & vbCrLf
                infNFe = infNFe & "      </total>" & vbCrLf

                infNFe = infNFe & "      <transp>" & vbCrLf
                ' modFrete is the first character of the freight combo. The carrier block always
                ' carries only UF SP.
                infNFe = infNFe & "         <modFrete>" & cmbFrete.Text.Substring(0, 1) & "</modFrete>" & vbCrLf
                infNFe = infNFe & "         <transporta>" & vbCrLf
                infNFe = infNFe & "            <UF>SP</UF>" & vbCrLf
                infNFe = infNFe & "         </transporta>" & vbCrLf
                infNFe = infNFe & "      </transp>" & vbCrLf

                infNFe = infNFe & "      <cobr>" & vbCrLf
                infNFe = infNFe & "         <fat>" & vbCrLf
                infNFe = infNFe & "            <nFat>" & txtNumNota.Text & "</nFat>" & vbCrLf
                infNFe = infNFe & "            <vOrig>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vOrig>" & vbCrLf
                infNFe = infNFe & "            <vDesc>0.00</vDesc>" & vbCrLf
                infNFe = infNFe & "            <vLiq>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vLiq>" & vbCrLf
                infNFe = infNFe & "         </fat>" & vbCrLf
                infNFe = infNFe & "      </cobr>" & vbCrLf

                infNFe = infNFe & "      <pag>" & vbCrLf
                infNFe = infNFe & "         <detPag>" & vbCrLf
                ' The return, warranty and demonstration natures write tPag 90 with a zero amount.
                ' All other natures write indPag from the first character of its combo, tPag 01
                ' and the full total.
                If cmbNatOper.Text = "Devolução de Mercadorias" Or cmbNatOper.Text = "Remessa para troca em Garantia" Then
                    infNFe = infNFe & "            <tPag>90</tPag>" & vbCrLf
                    infNFe = infNFe & "            <vPag>0.00</vPag>" & vbCrLf
                ElseIf cmbNatOper.Text = "Retorno de mercadoria ou bem recebido em demonstração" Then
                    infNFe = infNFe & "            <tPag>90</tPag>" & vbCrLf
                    infNFe = infNFe & "            <vPag>0.00</vPag>" & vbCrLf
                Else
                    infNFe = infNFe & "            <indPag>" & cmbIndPag.Text.Substring(0, 1) & "</indPag>" & vbCrLf
                    infNFe = infNFe & "            <tPag>01</tPag>" & vbCrLf
                    infNFe = infNFe & "            <vPag>" & txtTotal.Text.Replace(".", "").Replace(",", ".") & "</vPag>" & vbCrLf
                End If
                infNFe = infNFe & "         </detPag>" & vbCrLf
                infNFe = infNFe & "      </pag>" & vbCrLf
                infNFe = infNFe & "      <infAdic>" & vbCrLf
                ' Joins the note text and the complement with one space and trims the result. "&"
                ' becomes "e" and apostrophes are dropped from both, as for the recipient fields.
                infNFe = infNFe & "         <infCpl>" & Trim(txtNFeObs.Text.Replace("&", "e").Replace("'", "") & " " & Trim(txtComplemento.Text.Replace("&", "e").Replace("'", ""))) & "</infCpl>" & vbCrLf
                infNFe = infNFe & "      </infAdic>" & vbCrLf
                infNFe = infNFe & "   </infNFe>" & vbCrLf
                infNFe = infNFe & "</NFe>" & vbCrLf

                ' Every single quote in the text left at this point becomes a double quote. This
                ' includes the attribute quotes and any apostrophe that reached the text
                ' unescaped.
                infNFe = Replace(infNFe, "'", Chr(34))

                ' Both writers get the same text, and Close flushes it to disk. Each file is opened
                ' only here, so a failure while the text is built leaves no empty file behind.
                arquivox = New StreamWriter(Application.StartupPath & "\NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & ".xml")
                arquivox.Write(infNFe)
                arquivox.Close()
                ' The second copy goes to the folder in Login.wLocalNFe, and its name ends in
                ' "-nfe.xml" instead of ".xml".
                arquivoy = New StreamWriter(Login.wLocalNFe & "\NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & "-nfe.xml")
                arquivoy.Write(infNFe)
                arquivoy.Close()

                '------------------------Atualiza Numero Sequencia NFe ----------------------------
                Dim ClnNota As New ClnVendas
                ' The note numbering is advanced only outside the "2 - Homologação" mode. Notes
                ' generated in that mode reuse the same number.
                If lblCondNFe.Text <> "2 - Homologação" Then
                    ClnNota.AtuNumeracaoNfe("")
                End If
                MessageBox.Show("NFe " & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text) & " Confirmada", "NFe", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Dim ClnLogin As New ClnLogin
                With ClnLogin
                    .Usuario = Login.UsernameTextBox.Text
                    ' The log entry and txtChavNFe get the same text: the nine-digit note number
                    ' and the user name.
                    .Ocorrencia = "NFe " & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & " Gerada por " & Login.UsernameTextBox.Text
                End With
                ClnLogin.GravOcorrencia()

                ' Filling this box makes the check near the top refuse a second generation while
                ' it holds more than one character.
                txtChavNFe.Text = "NFe " & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & " Gerada por " & Login.UsernameTextBox.Text

                Dim rvclnempresa As New ClnVendas
                ' This reader is opened and closed at once. Only the calls that follow use the
                ' same object.
                Dim rvreaderempresa As SqlDataReader = rvclnempresa.VerifiEmp("")
                rvreaderempresa.Close()

                Try
                    With rvclnempresa
                        ' The key, the first letter of the nature and the note number are stored
                        ' against the order. Both "Remessa…" and "Retorno…" start with "R", so
                        ' they store the same type letter.
                        .NNFe = "NFe" & digito("35" & Format(Date.Now, "yy") & Format(Date.Now, "MM") & Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") & "55001" & "000000000".Substring(0, 9 - txtNumNota.Text.Length) & txtNumNota.Text & "1" & "00000000".Substring(0, 8 - txtPedido.Text.Length) & txtPedido.Text)
                        .TipoPedido = cmbNatOper.Text.Substring(0, 1)
                        .Sequencia = txtNumNota.Text
                    End With
                    ' A failure here only shows a message. The files are already written and the
                    ' numbering has already moved on.
                    rvclnempresa.AtunNFePedido(txtPedido.Text)
                Catch ex As Exception
                    MessageBox.Show("Acesso negado..")
                End Try

                Try
                    Dim rvEnviaPed As New ClnVendas
                    Dim rvReadEnviaPed As SqlDataReader = rvclnempresa.VerifiEmp("")
                    If rvReadEnviaPed.Read Then
                        ' The next note number is NumNFe plus one, converted through late binding,
                        ' and the environment label is reloaded from modonfe. If no row is read,
                        ' both keep their current values.
                        txtNumNota.Text = rvReadEnviaPed("NumNFe") + 1
                        lblCondNFe.Text = rvReadEnviaPed("modonfe")
                    End If
                    rvReadEnviaPed.Close()
                Catch ex As Exception
                    MessageBox.Show("Acesso negado..")
                End Try

                ' Assigning the numbers 0 and 0.0 to the Text properties leaves "0" in them, and
                ' this clears the order for the next sale.
                txtPedido.Text = 0
                txtPedido.Enabled = True

                mskCPF.Clear()
                txtNome.Clear()
                txtTotal.Text = 0.0
                txtTroco.Text = 0.0
                txtDesconto.Text = 0.0

                Emitindo.Close()

                ' The grids are reloaded only after a note was generated. CarregaGrid3 below also
                ' runs after a rejected document.
                CarregaGrid()
                CarregaGrid2()
                txtPedido.Focus()
            Else
                ' On a document that fails validation, the mask is reset to a blank pattern for
                ' the chosen type and focus returns to it. No files are written.
                MsgBox(cmbCPF_CNPJ.Text & " Inválido")
                If cmbCPF_CNPJ.Text = "CNPJ" Then
                    mskCPF.Text = "  ,   ,   /    -"
                Else
                    mskCPF.Text = "   ,   ,   -"
                End If
                mskCPF.Focus()
            End If
            CarregaGrid3()
        Else
            ' Shown when any completeness test fails. The grid cells rewritten above keep their
            ' new values, and the button stays disabled.
            MessageBox.Show("Este pedido não atende as exigência para Emissão da NFe", "NFe não Gerada")
        End If
    End Sub
End Class
