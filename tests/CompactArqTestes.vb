Imports System.Data.SqlClient
Imports PrivoVia

''' <summary>The CompactArq jobs: the month's NF-e list and the monthly archive of SAT/NF-e files.</summary>
<Collection("Banco")>
Public Class CompactArqTestes

    ''' <summary>
    ''' Shows the My.Forms default instance. Each test ends it through the screen's buttons or
    ''' Close, which disposes it, so the next Abre gets a fresh form.
    ''' </summary>
    Private Shared Function Abre() As CompactArq
        Dim f As CompactArq = Global.PrivoVia.My.MyProject.Forms.CompactArq
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Inserts a paid order carrying an NF-e: the key is "NFe3519" followed by the sequence, the
    ''' type is V, and the NF-e date equals the issue date. So 601 gives key NFe3519601.
    ''' </summary>
    Private Shared Sub NovaNFe(ByVal seq As Integer, ByVal emissao As Date, ByVal valor As Decimal)
        Executa("INSERT INTO Pedido (data, nome, valor, estatus, NFe, TNFe, SeqNFe, DtNFe) VALUES (@d, 'CLIENTE NFE', @v, 'P', @n, 'V', @s, @d)",
            New SqlParameter("@d", emissao), New SqlParameter("@v", valor), New SqlParameter("@n", "NFe3519" & seq), New SqlParameter("@s", seq))
    End Sub

    <Fact>
    Public Sub MesEAnoListamNFes()
        NovaNFe(501, New Date(2019, 3, 10), 80.25D)
        NovaNFe(502, New Date(2019, 4, 2), 10D)
        Dim f As CompactArq = Abre()
        Try
            f.cmbAno.SelectedIndex = 1
            f.cmbMes.SelectedIndex = 2
            ' Column 1 holds the sequence number. Keeping only values starting with 50 ignores
            ' other NF-es in the table.
            Assert.Equal({"501"}, f.dgvNFes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).Where(Function(s) s.StartsWith("50")).ToArray())
            Assert.Equal(20, f.dgvNFes.Columns("estatus").Width)
        Finally
            ' Button2 closes and disposes the screen, as the assertion after Finally checks.
            Aperta(f.Button2)
        End Try
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>Copies this month's CF-e files next to the drive root, zips them and the UniNFe month
    ''' folder, and mails both to the accountant (line 2 of ArqFiscal.Txt).</summary>
    <Fact>
    Public Sub TransmitirCompactaEEnviaAoContador()
        NovaNFe(601, Date.Today, 99.9D)
        Dim programa As String = Application.StartupPath
        Dim cfes As String = Path.Combine(programa, "CFes")
        ' Uses a fresh folder per run. wLocalNFe points at its Envio subfolder, while the month's
        ' authorised NF-e goes under the sibling Enviado/Autorizados/yyyyMM, where Transmitir must
        ' find it.
        Dim nfe As String = "/tmp/privovia-nfe-" & Guid.NewGuid.ToString("N").Substring(0, 14) & "/"
        Formularios.Login.wwwtxtPorta = CStr(PortaSmtp)
        Formularios.Login.wwwSerSMTP = "localhost"
        Formularios.Login.wwwtxtEmail = "loja@empresa.example"
        Formularios.Login.wEmailFiscal = "contador@empresa.example"
        Formularios.Login.wLocalNFe = nfe & "Envio"
        ' Zips already in the program folder are remembered, so only the ones this run creates are
        ' checked and deleted.
        Dim antes As String() = Directory.GetFiles(programa, "SU*.zip")
        Directory.CreateDirectory(cfes)
        ' The CF-e name carries the current yyMM after CFE35, matching the month chosen below.
        Dim cfe As String = "CFE35" & Format(Date.Today, "yyMM") & "teste.xml"
        File.WriteAllText(Path.Combine(cfes, cfe), "<CFe/>")
        Directory.CreateDirectory(nfe & "Enviado/Autorizados/" & Format(Date.Today, "yyyyMM"))
        File.WriteAllText(nfe & "Enviado/Autorizados/" & Format(Date.Today, "yyyyMM") & "/nota-procNFe.xml", "<nfeProc/>")
        Dim f As CompactArq = Abre()
        Dim copia As String = Nothing
        Try
            f.cmbAno.SelectedItem = Format(Date.Today, "yy")
            f.cmbMes.SelectedIndex = Date.Today.Month - 1
            ' The copy folder is the first three characters of the program path, then the month
            ' text shown in cmbMes, then the two-digit year.
            copia = programa.Substring(0, 3) & f.cmbMes.Text & Format(Date.Today, "yy")
            Dim textos As List(Of String) = Nothing
            ' Mensagem captures the mail sent during Transmitir, and Cancel answers its message
            ' boxes. Three are expected: the SAT copy, the NF-e step and the send result.
            Dim email As String = Mensagem(Sub() textos = Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.Button1)))
            Assert.Equal(3, textos.Count)
            Assert.StartsWith("Os arquivos SATs foram Transferidos para pasta: " & copia & "\", textos(0))
            Assert.Equal("Arquivo Enviado com sucesso", textos(2))
            Assert.True(File.Exists(Path.Combine(copia, cfe)))
            Dim zips As String() = Directory.GetFiles(programa, "SU*.zip").Except(antes).ToArray()
            Assert.Equal(2, zips.Length)
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zips.Single(Function(z) Path.GetFileName(z).StartsWith("SUCFe")))
                Assert.Equal({cfe}, zip.EntryFileNames.ToArray())
            End Using
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zips.Single(Function(z) Path.GetFileName(z).StartsWith("SUNFe")))
                Assert.Equal({"nota-procNFe.xml"}, zip.EntryFileNames.ToArray())
            End Using
            ' Each new zip must be attached by file name. The accountant's address must be the
            ' envelope recipient, and the body must list type V, sequence 601 and its key.
            For Each zip As String In zips
                Assert.Contains("filename=" & Path.GetFileName(zip), email)
            Next
            Assert.Contains("X-Envelope-To: <contador@empresa.example>", email)
            Assert.Contains("<td>V<td>601<td>NFe3519601<td>", email)
            ' Transmitir closes the screen itself when it is done.
            Assert.True(f.IsDisposed)
        Finally
            f.Close()
            Directory.Delete(cfes, True)
            If copia IsNot Nothing AndAlso Directory.Exists(copia) Then Directory.Delete(copia, True)
            Directory.Delete(nfe, True)
            For Each zip As String In Directory.GetFiles(programa, "SU*.zip").Except(antes)
                File.Delete(zip)
            Next
        End Try
    End Sub

    ''' <summary>With no NF-e folder for the month (here the UniNFe send folder is a short path),
    ''' Transmitir says the NF-e files were not compressed and still mails the CF-e archive. Each run
    ''' closes the readers it opens (three runs on a pool of three connections).</summary>
    <Fact>
    Public Sub TransmitirSemPastaDasNFeAvisaEEnviaOsSATs()
        Dim programa As String = Application.StartupPath
        Dim cfes As String = Path.Combine(programa, "CFes")
        Formularios.Login.wwwtxtPorta = CStr(PortaSmtp)
        Formularios.Login.wwwSerSMTP = "localhost"
        Formularios.Login.wwwtxtEmail = "loja@empresa.example"
        Formularios.Login.wEmailFiscal = "contador@empresa.example"
        ' A short path with no Enviado folder beside it, so there is no NF-e month folder to zip.
        Formularios.Login.wLocalNFe = "/tmp/nfe-" & Guid.NewGuid.ToString("N").Substring(0, 8) & "/Envio"
        Dim antes As String() = Directory.GetFiles(programa, "SU*.zip")
        Directory.CreateDirectory(cfes)
        Dim copia As String = Nothing
        Dim textos As List(Of String) = Nothing
        Dim email As String = Nothing
        Try
            ' textos, email and copia keep what the last run left. The folders are created once
            ' and cleaned up in Finally.
            SemVazamento(3, Sub()
                                Dim f As CompactArq = Abre()
                                f.cmbAno.SelectedItem = Format(Date.Today, "yy")
                                f.cmbMes.SelectedIndex = Date.Today.Month - 1
                                copia = programa.Substring(0, 3) & f.cmbMes.Text & Format(Date.Today, "yy")
                                email = Mensagem(Sub() textos = Responde(DialogResult.Cancel, Nothing, Sub() Aperta(f.Button1)))
                            End Sub)
            Assert.Equal(3, textos.Count)
            Assert.StartsWith("Os arquivos NFes não foram compactados: ", textos(1))
            Assert.Equal("Arquivo Enviado com sucesso", textos(2))
            Assert.Contains("filename=SUCFe", email)
            Assert.DoesNotContain("filename=SUNFe", email)
        Finally
            Directory.Delete(cfes, True)
            If copia IsNot Nothing AndAlso Directory.Exists(copia) Then Directory.Delete(copia, True)
            For Each zip As String In Directory.GetFiles(programa, "SU*.zip").Except(antes)
                File.Delete(zip)
            Next
        End Try
    End Sub

End Class
