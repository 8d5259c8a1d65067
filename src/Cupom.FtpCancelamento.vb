' Event handlers of the Cupom form move NF-e files between this machine and an FTP server, and
' build a cancellation request for the NF-e whose key is in txtChavNFe. Upload and download both
' build the remote path from Login.wChaveCli and that key. They log in with Login.wUsuarioFTP and
' Login.wSenhaFTP, and read or write under Application.StartupPath or Login.wLocalNFe. Clicking a
' row of dgvRetorno loads the XML file it names into FTRetorno2 and shows its xMotivo text. The
' cancellation handler writes the same pipe-separated text to two local files and then records the
' event through ClnLogin.
Imports System.IO
Imports Ionic.Zip
Partial Public Class Cupom
    Inherits System.Windows.Forms.Form

#Region "|| DECLARACAO DE OBJETOS ||"

#End Region

#Region "|| Funções DIVERSAS ||"

    Private Sub dgvRetorno_Click(sender As System.Object, e As System.EventArgs) Handles dgvRetorno.Click
        txtRetornoNFe.Clear()
        Try
            ' The path is the DirectoryName column (trimmed), a backslash, then the Name column. Any
            ' failure, such as no current row or a missing node, leaves the box empty because it was
            ' cleared first.
            If File.Exists(Trim(dgvRetorno.CurrentRow.Cells("DirectoryName").Value) & "\" & dgvRetorno.CurrentRow.Cells("Name").Value) Then

                ' FTRetorno2 is reloaded on each click, so it holds the file of the last clicked
                ' row whose file exists.
                FTRetorno2.Load(Trim(dgvRetorno.CurrentRow.Cells("DirectoryName").Value) & "\" & dgvRetorno.CurrentRow.Cells("Name").Value)
                'computar o retorno da Receita Federal
                txtRetornoNFe.Text = FTRetorno2("retConsReciNFe")("protNFe")("infProt")("xMotivo").InnerText
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Uploads the local file &lt;key&gt;.xml from the program folder under the same name. The key
    ''' must be longer than 2 characters, and nothing here catches a missing local file or an FTP
    ''' error.
    ''' </summary>
    Private Sub btnEnvXML_Click(sender As System.Object, e As System.EventArgs) Handles btnEnvXML.Click
        Dim File As Byte()
        Dim FTPRequestObj As System.Net.FtpWebRequest
        Dim RequestStream As IO.Stream

        If txtChavNFe.Text.Length > 2 Then

            FTPRequestObj = System.Net.FtpWebRequest.Create("ftp://ftp.nfe-servidor.example/NFe/" + Login.wChaveCli + "\" + txtChavNFe.Text + ".xml")

            With FTPRequestObj
                .Credentials = New System.Net.NetworkCredential(Login.wUsuarioFTP, Login.wSenhaFTP)
                ' With Proxy set to Nothing the request goes straight to the server instead of
                ' through any default proxy.
                .Proxy = Nothing
                .Method = System.Net.WebRequestMethods.Ftp.UploadFile
            End With

            ' The whole file is read into memory and sent in one Write, so no chunking loop is
            ' needed.
            File = IO.File.ReadAllBytes(Application.StartupPath + "\" + txtChavNFe.Text + ".xml")
            ' GetRequestStream opens the data connection, and the upload finishes when the stream
            ' is closed below.
            RequestStream = FTPRequestObj.GetRequestStream

            With RequestStream
                .Write(File, 0, File.Length)
                .Close()
                .Dispose()
            End With

            MessageBox.Show("NF-e Encaminhada", "Envio de NF-e para Verificação")

        End If
    End Sub
    ''' <summary>
    ''' Downloads the FTP file at arquivoFonte into Login.wLocalNFe. On any error it shows the
    ''' message and returns before the closing lines.
    ''' </summary>
    Private Sub DownloadViaFTP(ByVal arquivoFonte As String, _
                           ByVal userName As String, _
                           ByVal password As String)

        Dim request As System.Net.FtpWebRequest
        Dim response As System.Net.FtpWebResponse
        Dim requestStream As System.IO.Stream
        Dim fileStream As System.IO.FileStream
        Dim buffer(4095) As Byte
        Dim bytesRead As Integer
        Dim arquivoDestino As String

        arquivoDestino = My.Computer.FileSystem.CombinePath( _
            Login.wLocalNFe & "\", _
            My.Computer.FileSystem.GetName(arquivoFonte))

        Try
            request = System.Net.FtpWebRequest.Create( _
                New System.Uri(arquivoFonte))

            request.Credentials = New System.Net.NetworkCredential( _
                userName, password)
            request.KeepAlive = False
            ' Binary mode transfers the bytes unchanged, keeping the XML's own encoding.
            request.UseBinary = True
            request.Method = System.Net.WebRequestMethods.Ftp.DownloadFile

            response = request.GetResponse()
            requestStream = response.GetResponseStream()
            ' FileMode.Create overwrites any existing local file of the same name.
            fileStream = New System.IO.FileStream( _
                arquivoDestino, System.IO.FileMode.Create)

            ' Read returns 0 only at the end of the stream, so the last pass writes zero bytes and
            ' then ends the loop.
            Do
                bytesRead = requestStream.Read(buffer, 0, buffer.Length)
                fileStream.Write(buffer, 0, bytesRead)
            Loop While bytesRead <> 0

            MsgBox("Download completo! " & vbNewLine & arquivoDestino)
        Catch exc As System.Exception
            MsgBox("Erro durante a realização do FTP " & vbNewLine & _
                   exc.Message)
            Exit Sub
        End Try

        ' These closing calls run only when the download succeeds.
        requestStream.Close()
        fileStream.Flush()
        fileStream.Close()
        response.Close()
        MsgBox("Download completo! ")
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, fetches &lt;key&gt;-nfe.xml from the client's FTP folder into
    ''' Login.wLocalNFe.
    ''' </summary>
    Private Sub btnRecXML_Click(sender As System.Object, e As System.EventArgs) Handles btnRecXML.Click

        Dim arquivoFonte As String
        If txtChavNFe.Text.Length > 2 Then

            ' MessageBox.Show returns a DialogResult, and Yes has the same value as vbYes, so the
            ' Integer comparison below holds.
            Dim opcao As Integer = MessageBox.Show("Deseja Realmente Baixar a Correção desta NF-e? ", "Baixa de Correção de NF-e", MessageBoxButtons.YesNo)

            If opcao = vbYes Then
                arquivoFonte = "ftp://ftp.nfe-servidor.example/NFe/" + Login.wChaveCli + "\" + txtChavNFe.Text + "-nfe.xml"

                If arquivoFonte = "" Then
                    MsgBox("Informe a URL completa e o nome do arquivo para " & _
                           "download via FTP...")
                End If

                DownloadViaFTP(arquivoFonte, Login.wUsuarioFTP, Login.wSenhaFTP)


            End If
        End If
    End Sub

#End Region

    Private Sub btnMunicipio_Click(sender As System.Object, e As System.EventArgs) Handles btnMunicipio.Click
        ' ShowDialog opens the municipality list modally, so this handler waits until it closes.
        Municipios.ShowDialog()
    End Sub

    Private Sub dtpDataImpF_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDataImpF.ValueChanged
        ' CarregaGrid3 runs on every value change, including each step made with the picker's
        ' arrows.
        CarregaGrid3()
    End Sub


    Private Sub txtNFeCEP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNFeCEP.KeyPress
        ' Only digits (codes 48 to 57), backspace (8) and comma (44) get through. Setting KeyChar
        ' to Chr(0) drops any other key.
        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(44) Then
            e.KeyChar = Chr(0)
        End If


    End Sub

    ''' <summary>
    ''' Writes the cancellation request as key|value lines to &lt;key without
    ''' spaces&gt;-ped-can.txt, once in the program folder and once in Login.wLocalNFe, then logs
    ''' the cancellation.
    ''' </summary>
    Private Sub btnCancNFe_Click(sender As System.Object, e As System.EventArgs) Handles btnCancNFe.Click
        Dim opcao As Integer
        ' All four lengths must be strictly greater than the limits. And evaluates every
        ' condition, which is harmless here because none has side effects. The loaded order's
        ' key must hold "NFe" and 44 digits, which the request below takes from it.
        If txtNumNfe.Text.Length > 40 And txtProtAutorizacao.Text.Length > 10 And txtMotCancelamento.Text.Length > 5 And txtChavNFe.Text.Length > 46 Then
            opcao = MessageBox.Show("Deseja realmente realizar o Cancelamento desta NF-e? ", "Cancelamento de NF-e", MessageBoxButtons.YesNo)

            If opcao = vbYes Then

                Dim sTexto As String = ""
                Dim arq As StreamWriter
                Dim arq2 As StreamWriter
                ' StreamWriter overwrites an existing file, so resending replaces the earlier
                ' request.
                arq = New StreamWriter(Application.StartupPath + "\" + txtChavNFe.Text.Replace(" ", "") + "-ped-can.txt")
                arq2 = New StreamWriter(Login.wLocalNFe + "\" + txtChavNFe.Text.Replace(" ", "") + "-ped-can.txt")

                ' idLote is 00 followed by the trimmed order number, so order 123 gives 00123.
                sTexto = sTexto + "idLote|00" + Trim(txtPedido.Text) + vbNewLine
                sTexto = sTexto + "evento|1" + vbNewLine
                ' The first 3 characters of txtChavNFe are skipped and the next 44 are used.
                sTexto = sTexto + "Id|ID" + "110111" + txtChavNFe.Text.Substring(3, 44) + "01" + vbNewLine
                sTexto = sTexto + "cOrgao|35" & vbNewLine
                ' tpAmb is only the first character of lblCondNFe's text.
                sTexto = sTexto + "tpAmb|" + lblCondNFe.Text.Substring(0, 1) + vbNewLine

                ' Dots, slashes, dashes and spaces are removed, so 11.222.333/0001-44 becomes
                ' 11222333000144.
                sTexto = sTexto + "CNPJ" + "|" + Login.wEmpreCnpj.Replace(".", "").Replace("/", "").Replace("-", "").Replace(" ", "") + vbCrLf

                sTexto = sTexto + "chNFe|" + txtChavNFe.Text.Substring(3, 44) + vbNewLine
                ' The zzz specifier appends the local UTC offset as hours and minutes, such as
                ' -03:00.
                sTexto = sTexto + "dhEvento|" + Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz") + vbNewLine

                sTexto = sTexto + "tpEvento|110111" & vbNewLine
                sTexto = sTexto + "nSeqEvento|1" & vbNewLine
                sTexto = sTexto + "verEvento|1.00" & vbNewLine
                sTexto = sTexto + "descEvento|Cancelamento" & vbNewLine
                sTexto = sTexto + "xJust|" + Trim(txtMotCancelamento.Text) + vbNewLine
                sTexto = sTexto + "nProt|" + Trim(txtProtAutorizacao.Text) + vbNewLine

                ' Each single quote becomes a double quote, including any typed in the
                ' justification or protocol.
                sTexto = Replace(sTexto, "'", Chr(34))
                arq.Write(sTexto)
                arq.Close()
                arq2.Write(sTexto)
                arq2.Close()
                MessageBox.Show("NFe " + txtNumNfe.Text + " Cancelada", "Cancelamento de NFe", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The occurrence is recorded under the logged-in user name after both files are
                ' written.
                Dim oOco As New ClnLogin

                With oOco
                    .Usuario = Login.UsernameTextBox.Text
                    .Ocorrencia = "Cancelamento de NFe " + txtNumNfe.Text
                End With
                oOco.GravOcorrencia()

            End If
        End If

    End Sub
End Class
