' Stand-in for UniNFe, the program that sends NF-e to the tax authority, for tests and local runs
' only. It sends nothing anywhere: it answers each NF-e request file in the folder named in
' ArqNFe.Prn with an authorisation, so that the program's own reply handling runs. Not the real program.
' Usage: UniNFe <program folder>   (the folder holding ArqNFe.Prn and ArqNFeRet.Prn)
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Xml

Module Program
    Private Const Ns As String = "http://www.portalfiscal.inf.br/nfe"
    Private Envio, Retorno, UniNFe As String

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: UniNFe <program folder>")
            Return 2
        End If
        Envio = Pasta(Path.Combine(args(0), "ArqNFe.Prn"))
        Retorno = Pasta(Path.Combine(args(0), "ArqNFeRet.Prn"))
        UniNFe = Path.GetDirectoryName(Envio)
        Directory.CreateDirectory(Envio)
        Directory.CreateDirectory(Retorno)
        Directory.CreateDirectory(Path.Combine(UniNFe, "Processados"))
        Dim stopping As New ManualResetEvent(False)
        Dim onSignal As Action(Of PosixSignalContext) =
            Sub(ctx)
                ctx.Cancel = True
                stopping.Set()
            End Sub
        Using term = PosixSignalRegistration.Create(PosixSignal.SIGTERM, onSignal),
              int = PosixSignalRegistration.Create(PosixSignal.SIGINT, onSignal)
            Console.WriteLine("watching " & Envio)
            Do
                For Each pedido In Directory.GetFiles(Envio)
                    Try
                        Atende(pedido)
                    Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is XmlException
                        ' still being written: the next round takes it
                    End Try
                Next
            Loop Until stopping.WaitOne(300)
        End Using
        Console.WriteLine("stopped")
        Return 0
    End Function

    ''' <summary>The folder named in a settings file; the program writes it with backslashes.</summary>
    Private Function Pasta(arquivo As String) As String
        Return Path.GetFullPath(File.ReadAllText(arquivo).Replace(vbCr, "").Replace(vbLf, "").Replace("\", "/").TrimEnd("/"c))
    End Function

    ''' <summary>Moves one request out of the request folder; an NF-e (NFe&lt;key&gt;-nfe.xml) is answered
    ''' with its protocol in the reply folder and the authorised XML under Enviado/Autorizados/yyyyMM.
    ''' Cancellations (-ped-can.txt) and corrections (-env-cce.txt) get no reply the program reads.</summary>
    Private Sub Atende(pedido As String)
        Dim nome = Path.GetFileName(pedido)
        If nome.EndsWith("-nfe.xml") Then
            Dim nfe As New XmlDocument
            nfe.Load(pedido)
            Dim chave = nome.Substring(3, nome.Length - 3 - "-nfe.xml".Length)
            Dim agora = DateTime.Now
            Dim prot As New XmlDocument
            prot.LoadXml($"<protNFe versao=""4.00"" xmlns=""{Ns}""><infProt><tpAmb>{Texto(nfe, "tpAmb")}</tpAmb>" &
                         $"<verAplic>stand-in</verAplic><chNFe>{chave}</chNFe><dhRecbto>{agora:yyyy-MM-ddTHH:mm:sszzz}</dhRecbto>" &
                         $"<nProt>135{agora:yyMMddHHmmss}</nProt><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo></infProt></protNFe>")
            Dim recibo As New XmlDocument
            recibo.LoadXml($"<retConsReciNFe versao=""4.00"" xmlns=""{Ns}""/>")
            recibo.DocumentElement.AppendChild(recibo.ImportNode(prot.DocumentElement, True))
            Dim proc As New XmlDocument
            proc.LoadXml($"<nfeProc versao=""4.00"" xmlns=""{Ns}""/>")
            proc.DocumentElement.AppendChild(proc.ImportNode(nfe.DocumentElement, True))
            proc.DocumentElement.AppendChild(proc.ImportNode(prot.DocumentElement, True))
            Dim mes = Path.Combine(UniNFe, "Enviado", "Autorizados", "20" & chave.Substring(2, 4))
            Directory.CreateDirectory(mes)
            Grava(proc, Path.Combine(mes, "NFe" & chave & "-procNFe.xml"))
            Grava(recibo, Path.Combine(Retorno, chave & "-pro-rec.xml"))
        ElseIf Not nome.EndsWith("-ped-can.txt") AndAlso Not nome.EndsWith("-env-cce.txt") Then
            Return
        End If
        File.Move(pedido, Path.Combine(UniNFe, "Processados", nome), True)
        Console.WriteLine("answered " & nome)
    End Sub

    Private Function Texto(doc As XmlDocument, elemento As String) As String
        Dim nos = doc.GetElementsByTagName(elemento)
        Return If(nos.Count > 0, nos(0).InnerText, "")
    End Function

    ''' <summary>Writes under a temporary name and renames, so the program never reads half a file.</summary>
    Private Sub Grava(doc As XmlDocument, arquivo As String)
        doc.Save(arquivo & ".tmp")
        File.Move(arquivo & ".tmp", arquivo, True)
    End Sub
End Module
