' Lists a month's NFes in a grid and, on request, backs up that month's fiscal files and emails
' them. CarregaGrid fills dgvNFes from ClnVendas.ListaNFes for the chosen month and year, and each
' combo change reloads it. Button1_Click copies the month's CFe XMLs to a folder at the startup
' drive root, then zips that folder and the month's authorised NFe folder. It builds an HTML table
' from the grid rows already loaded, not from a new query, and mails both zips using the SMTP
' settings held on Login.
Imports System.Net.Mail
Imports Ionic.Zip
Public Class CompactArq

    Dim wNomeEmpresa As String = ""
    ''' <summary>
    ''' Row counter for the email table loop in Button1_Click, which resets it to 0 before use.
    ''' </summary>
    Dim wdados As Integer = 0


    ''' <summary>
    ''' Passes the first two characters of the month text (for example "03" from "03-Março") as the
    ''' month and "20" plus the year text as Ano. It binds the first table returned. Any error, such
    ''' as a missing column name or a month text shorter than two characters, is swallowed and
    ''' leaves the grid partly formatted.
    ''' </summary>
    Private Sub CarregaGrid()
        Try
            Dim wlista As New ClnVendas

            With wlista
                .Ano = "20" & cmbAno.Text
            End With

            dgvNFes.DataSource = wlista.ListaNFes(cmbMes.Text.Substring(0, 2)).Tables(0)

            dgvNFes.AlternatingRowsDefaultCellStyle.BackColor = Color.LightBlue

            dgvNFes.Columns.Item("TNFe").Width = 20
            dgvNFes.Columns.Item("SeqNFe").Width = 50
            dgvNFes.Columns.Item("NFe").Width = 100
            dgvNFes.Columns.Item("DtNFe").Width = 100
            ' "C2" shows the value as currency with two decimals in the current culture.
            dgvNFes.Columns.Item("valor").DefaultCellStyle.Format = "C2"
            dgvNFes.Columns.Item("valor").Width = 80
            dgvNFes.Columns.Item("Data").Width = 70
            dgvNFes.Columns.Item("nome").Width = 100
            dgvNFes.Columns.Item("estatus").Width = 20

            With dgvNFes.Columns(0)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With dgvNFes.Columns(1)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With dgvNFes.Columns(2)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            With dgvNFes.Columns(3)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            ' Index 4 is the column the email summary reads and sums as the value, so it is
            ' right-aligned like other numbers.
            With dgvNFes.Columns(4)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the company name from "razao" in the first row of VerifiEmp; if the query fails, a
    ''' fixed name is used instead.
    ''' </summary>
    Private Sub CompactArq_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim wP As SqlClient.SqlDataReader
            Dim wLista As New ClnVendas
            wP = wLista.VerifiEmp("")
            If wP.Read Then
                wNomeEmpresa = wP("razao")
            End If
            wP.Close()

        Catch ex As Exception
            wNomeEmpresa = "Contoso Sistemas Ltda"
        End Try

        ' The designer lists the years up to 22; the ones after it, up to this year, are added here.
        For wAno As Integer = CInt(cmbAno.Items(cmbAno.Items.Count - 1)) + 1 To Date.Now.Year Mod 100
            cmbAno.Items.Add(CStr(wAno))
        Next

        ' Each SelectedIndex change fires SelectedIndexChanged and reloads the grid, the first time with an
        ' empty year ("20").
        cmbMes.SelectedIndex = 0
        cmbAno.SelectedIndex = 0

        ' Runs after both selection changes, so the final grid matches index 0 of each combo.
        CarregaGrid()

    End Sub

    ''' <summary>
    ''' Runs in order: sum SAT sales, copy CFe files, zip CFes, zip NFes, send the email, close the
    ''' form. The zip and copy steps outside a Try stop the handler before any email is sent.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim wV As SqlClient.SqlDataReader
        ' Holds "Total" from SomaCupomSAT as text and stays "0" when no row comes back.
        Dim wLotesVdaS As String = 0
        Dim VendasLoja As New ClnVendas

        With VendasLoja
            .Ano = "20" & Trim(cmbAno.Text)
            .Mes = Trim(cmbMes.Text.Substring(0, 2))
        End With
        wV = VendasLoja.SomaCupomSAT("")
        If wV.Read Then
            wLotesVdaS = wV("Total")
        End If
        wV.Close()

        ' Nome do Arquivo não pode ser o mesmo da pasta para não gerar erro.
        Dim wLocalBk As String = Application.StartupPath
        ' Substring(0, 3) keeps the drive root, so "C:\App" with month "03-Março" and year "19"
        ' gives the folder "C:\03-Março19".
        Dim wNomeArqCFe As String = wLocalBk.Substring(0, 3) & cmbMes.Text
        Dim wArqZipCFes As String = ""
        Dim wArqZipNFe As String = ""
        Dim wpastaCFes As String = ""
        Dim wpastaNFes As String = ""

        If Not IO.Directory.Exists(wNomeArqCFe) Then
            My.Computer.FileSystem.CreateDirectory(wLocalBk.Substring(0, 3) & cmbMes.Text & Trim(cmbAno.Text))
        End If

        wpastaCFes = wLocalBk.Substring(0, 3) & cmbMes.Text & Trim(cmbAno.Text) & "\"

        Try
            ' The UniNFe company folder is taken as Login takes it for the authorised XMLs (the
            ' first 33 characters of the send folder). Example: year "19", month "03-Março" ends
            ' in "Enviado\Autorizados\201903\".
            wpastaNFes = Mid(Login.wLocalNFe, 1, 33) & "Enviado\Autorizados\20" & Trim(cmbAno.Text) & cmbMes.Text.Substring(0, 2) & "\"
        Catch er As Exception

        End Try

        ' Cópia de segurança do SAT ou ECF, conforme versão dos executáveis
        For Each Arquivo As String In _
            My.Computer.FileSystem.GetFiles(Application.StartupPath & "\CFes", FileIO.SearchOption.SearchTopLevelOnly, "CFE35" & Trim(cmbAno.Text) & Trim(cmbMes.Text.Substring(0, 2)) & "*.xml")
            ' CopyFile without overwrite throws when the target exists, so on a rerun the files
            ' already copied are skipped and the loop continues. Example pattern for year "19",
            ' month "03": "CFE351903*.xml".
            Try
                My.Computer.FileSystem.CopyFile(Arquivo, wLocalBk.Substring(0, 3) & cmbMes.Text & Trim(cmbAno.Text) & "\" & IO.Path.GetFileName(Arquivo))
            Catch ex As Exception
            End Try
        Next

        MessageBox.Show("Os arquivos SATs foram Transferidos para pasta: " & wpastaCFes & vbNewLine & _
                        "Após clicar no Botão OK a aplicação irá Compactar os Arquivos", _
                        "Cópia de Segurança")
        ' Criação do arquivo .zip com arquivos da pasta
        Using OSPr As New Ionic.Zip.ZipFile
            ' The dialog below is never shown; it only carries the name given to Save. The name
            ' joins unpadded date parts, so 5 March 2019 14:07:09 gives "SUCFe53201914709.zip".
            OSPr.AddDirectory(wpastaCFes)
            Dim sfdPOS As New SaveFileDialog
            wArqZipCFes = Application.StartupPath & "\SUCFe" & Date.Now.Day & Date.Now.Month & Date.Now.Year & Date.Now.Hour & Date.Now.Minute & Date.Now.Second & ".zip"
            sfdPOS.FileName = wArqZipCFes
            OSPr.Save(sfdPOS.FileName)
        End Using

        ' Cópia de segurança do Arquivos de NFe
        Try
            ' Criação do arquivo .zip com arquivos da pasta
            Using OSPr As New Ionic.Zip.ZipFile
                ' If wpastaNFes is empty or missing, AddDirectory throws before wArqZipNFe is set.
                ' The second attachment then fails inside its own Try, and the email goes out with
                ' the SAT zip only.
                OSPr.AddDirectory(wpastaNFes)
                Dim sfdPOS As New SaveFileDialog
                wArqZipNFe = Application.StartupPath & "\SUNFe" & Date.Now.Day & Date.Now.Month & Date.Now.Year & Date.Now.Hour & Date.Now.Minute & Date.Now.Second & ".zip"
                sfdPOS.FileName = wArqZipNFe
                OSPr.Save(sfdPOS.FileName)
            End Using
            MessageBox.Show("Os arquivos SATs e NFes foram Compactados. " & vbNewLine & _
                            "Após clicar no Botão OK será inciado a Transferência dos arquivos compactados.", _
                            "* Transferência *")
        Catch ex As Exception
            MessageBox.Show("Os arquivos NFes não foram compactados: " & ex.Message & vbNewLine & _
                            "Após clicar no Botão OK será inciado a Transferência dos arquivos SATs.", _
                            "* Transferência *")
        End Try

        ' Envio do E-mail
        Dim wMsg As New MailMessage
        ' The total is kept as a String, but + with a numeric cell adds numerically: "0" + 100.5
        ' gives "100.5", and then "100.5" + 20 gives "120.5".
        Dim wVendas As String = 0
        Dim wbd As String

        wdados = 0
        wbd = "<head><title> Detalhamento das NFes </title></head>"
        wbd = "<h3> Detalhamento das NFes: " & cmbMes.Text & " / " & cmbAno.Text & " </h3>"
        wbd &= "<br>"
        wbd &= "<table border=1>"
        wbd &= "<tr><td bgcolor=LightSkyBlue> TNFe <td bgcolor=LightSkyBlue> Seq <td bgcolor=LightSkyBlue> NFe <td bgcolor=LightSkyBlue> Dt NFe <td bgcolor=Gold> Valor </tr>"

        While wdados <= dgvNFes.RowCount - 1

            Dim wTp As String = dgvNFes.Rows(wdados).Cells(0).Value
            Dim wSeq As String = dgvNFes.Rows(wdados).Cells(1).Value
            Dim wDN As String = dgvNFes.Rows(wdados).Cells(2).Value
            Dim wDt As String = dgvNFes.Rows(wdados).Cells(3).Value
            Dim wVl As String = dgvNFes.Rows(wdados).Cells(4).Value

            wVendas = wVendas + dgvNFes.Rows(wdados).Cells(4).Value

            ' The value is parsed with CDbl and shown with thousands separators and two decimals,
            ' following the current culture.
            wbd &= "<tr><td>" & wTp & "<td>" & wSeq & "<td>" & wDN & "<td>" & wDt & "<td>" & Format(CDbl(wVl), "##,##0.00") & "</tr>"

            wdados = wdados + 1
        End While

        wbd &= "</table>"
        wbd &= " <br />"
        wbd &= "Valor Apurado (NF-e).." & Format(CDbl(wVendas), "##,##0.00") & "<br />"
        wbd &= " <br />"
        wbd &= "Valor Apurado (ECF/SAT CF-e).." & FormatCurrency(wLotesVdaS, 2) & "<br />"
        wbd &= " <br />"
        wbd &= "Enviado por.." & Login.UsernameTextBox.Text & "<br />"
        wbd &= "_________________________________________<br />"
        wbd &= Login.wwwtxtEmail & "<br />"

        wMsg.Attachments.Add(New Attachment(wArqZipCFes)) 'Anexa o arquivo para envio 
        Try
            wMsg.Attachments.Add(New Attachment(wArqZipNFe)) 'Anexa o arquivo para envio 
        Catch ex As Exception
        End Try

        wMsg.From = New MailAddress(Login.wwwtxtEmail) 'Remetente
        ' The only recipient is Bcc, so the fiscal address does not appear in the message headers.
        wMsg.Bcc.Add(Login.wEmailFiscal) 'Destino
        wMsg.IsBodyHtml = True 'Habilita o HTML
        wMsg.Subject = "Cópia de Arquivos SAT e NFe: ( " & Trim(cmbMes.Text) & " )" & Login.wEmpreNome 'Assunto
        wMsg.Body = "<b>" & wbd & "</b>" 'Colocando o texto em negrito

        Dim smtp As New Net.Mail.SmtpClient(Login.wwwSerSMTP) 'SMTP do servidor
        ' The stored password goes through Login.Crypt before it is used as the credential.
        smtp.Credentials = New System.Net.NetworkCredential(Login.wwwtxtEmail, Login.Crypt(Login.wwwSenhaEmail)) 'Autenticação
        smtp.EnableSsl = True 'Habilitando o SSL
        smtp.Port = Login.wwwtxtPorta 'Porta do servidor, caso deixar de fora, o padrão é 25

        ' 250000 ms is just over four minutes, to allow time for large attachments.
        smtp.Timeout = 250000 ' milliseconds
        Try
            smtp.Send(wMsg)
            Label5.Text = "Ok.."
            MessageBox.Show("Arquivo Enviado com sucesso")
        Catch ex As Exception
            ' Any send failure shows only this generic message. The form closes either way, and
            ' the copied folder and zip files stay on disk.
            MessageBox.Show("Não foi possível enviar o arquivo")
        End Try

        Me.Close()

    End Sub

    ''' <summary>
    ''' Reloads for the newly chosen month; cmbAno_SelectedIndexChanged below does the same for the
    ''' year.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        CarregaGrid()
    End Sub

    Private Sub cmbAno_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        CarregaGrid()
    End Sub
End Class
