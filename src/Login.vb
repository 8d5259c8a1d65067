Imports System.Data.SqlClient
Public Class Login
    'DECLARAÇÃO DA VARIÁVEL RESPONSÁVEL PELO ACESSO À CONEXÃO COM A STRING DO BANCO DE DADOS
    Public Shared wcxbanco As String
    Public wcxbanco2 As String
    Public wUsuario As String
    ''' <summary>
    ''' Kept as a string: OK_Click stores a number in it and compares it numerically, so it holds
    ''' level text such as "7" or "10".
    ''' </summary>
    Public wAcesso As String
    Public wUltAce As String
    Public wLocalImp As String
    ''' <summary>
    ''' wLocalFiscal, wEmailFiscal and wTArqFiscal come from the first three lines of ArqFiscal.Txt,
    ''' read by position in Login_Load.
    ''' </summary>
    Public wLocalFiscal As String
    Public wEmailFiscal As String
    Public wTArqFiscal As String
    Public wBloqPe As String = ""
    Public wEndMACServidor As String = ""
    ''' <summary>
    ''' These initial values hold until a successful login copies the first VerifiEmp row over the
    ''' matching fields. Fields that row does not cover keep them.
    ''' </summary>
    Public wEmpreRazao As String = "Empresa Exemplo Soluções em Informática"
    Public wEmpreNome As String = "Empresa Exemplo Soluções em Informática"
    Public wEmpreCnpj As String = ""
    Public wEmpEnder As String = ""
    Public wEmpCEP As String = ""
    Public wEmpMunicipio As String = ""
    Public wEmpreIE As String = ""
    Public wEmpreCVSAT As String = ""
    Public wEmpreCASAT As String = ""
    Public wLayoutSAT As String = ""
    Public wEmpNumer As String = "00"
    ''' <summary>
    ''' An Integer 0 is assigned to a String here, so the field starts as the text "0". wEmpMora and
    ''' wEmpMulta get the same implicit conversion.
    ''' </summary>
    Public wEmpNumNFe As String = 0
    Public wEmpTel As String = "(11)90000-0000"
    Public wwwSerSMTP As String = ""
    Public wwwSenhaEmail As String = ""
    Public wwwtxtEmail As String = ""
    Public wwwtxtPorta As String = "587"
    Public wEmpICMS As String = "00"
    Public wEmpCOFINS As String = "04"
    Public wEmpPIS As String = "04"
    Public wEmpMora As String = 0
    Public wEmpMulta As String = 0
    Public wAlicota As String = ""
    Public wCupomFisc As String = ""
    ''' <summary>
    ''' Login_Load replaces this key when the EndServidor column of the company row does not match
    ''' the marker from LogAcesso; see the two branches at its end.
    ''' </summary>
    Public wChv_Key As String = "CLADM0101"
    Public wLinha4 As String = "01"
    Public wLinha1 As String = ""
    Public wLinha2 As String = ""
    Public wPedOrcAbe As Integer = 0
    Public wTImpCup As String = "1"
    Public wTDescItemCup As String = "N"
    ''' <summary>
    ''' Replaced by the joined lines of PortaImpre.Prn when that file exists; otherwise this default
    ''' stays.
    ''' </summary>
    Public wPortaImpressora As String = "USB"
    Public wVerSistema As String = "17/10/2017"
    Public wEmpBairro As String = ""
    Public wEmpreIM As String = ""
    Public wLayoutNFe As String = ""
    Public wEmpCNAE As String = ""
    Public wEmpcMuniFG As String = ""
    Public wEmpCel As String = ""
    Public wEmpICMSNFe As String = "00"
    Public wEmpCOFINSNFe As String = "04"
    Public wEmpPISNFe As String = "04"
    Public wEmpIPINFe As String = "04"
    Public wNumSessaoSAT As String = ""
    Public wTermImpNFe As String = "N"
    Public wChaveCli As String = ""
    ''' <summary>
    ''' Each wLocal* path below is the joined content of one .Prn file in the startup folder, read
    ''' by Login_Load with no separator between lines.
    ''' </summary>
    Public wLocalACBr As String
    Public wLocalACBrGer As String
    Public wLocalNFeXML As String
    Public wLocalNFePDF As String
    Public wLocalNFe As String
    Public wLocalNFeVali As String
    Public wLocalNFeRet As String
    ''' <summary>
    ''' These values stand whenever the licensing lookup in OK_Click throws or finds no row. On
    ''' success they are replaced by the trimmed STCont and STFin columns.
    ''' </summary>
    Public wwwSTCont As String = "A"
    Public wwwSTFin As String = "S"
    'ACESSOS LIDOS DE Acessos.txt, GUARDADOS NA CLASSE COMO A CONEXÃO
    Public Shared wAcessoBanco As String = ""
    Public Shared wSenhaSuporte As String = ""
    Public Shared wSenhaManutencao As String = ""
    Public Shared wUsuarioFTP As String = ""
    Public Shared wSenhaFTP As String = ""

    ''' <summary>
    ''' Tries three logins in order: support, maintenance, then a database user; only the first
    ''' branch whose test passes runs. VB's And does not short-circuit, so every operand of each
    ''' test is evaluated.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim wsenha1 As String = PasswordTextBox.Text
        Dim wsemhaadm1 As String = wSenhaSuporte

        ' Support login: user "tecnico" with the support password followed by the unpadded month
        ' number and "01". For a support password p, March needs p & "301" and November needs p &
        ' "1101".
        If wsemhaadm1 <> "" And wsenha1 = wsemhaadm1 & Trim(Date.Now.Month.ToString) & "01" And UsernameTextBox.Text = "tecnico" Then
            UsernameTextBox.Clear()
            PasswordTextBox.Clear()
            ' Level 10 is above the cap of 7 applied to database users below, so in this class
            ' only this path sets a level over 7.
            wAcesso = 10
            Principal.Show()
            Me.Hide()
        Else
            Dim wsenha2 As String = PasswordTextBox.Text
            Dim wsemhaadm2 As String = wSenhaManutencao
            ' Maintenance login: user "fim" with the maintenance password, the month number and
            ' "del". It never opens Principal; it only offers the data wipe.
            If wsemhaadm2 <> "" And wsenha2 = wsemhaadm2 & Trim(Date.Now.Month.ToString) & "del" And UsernameTextBox.Text = "fim" Then
                Try
                    ' MessageBox.Show returns a DialogResult, and vbYes has the same value as
                    ' DialogResult.Yes.
                    Dim opcaoZerarPart As Integer = MessageBox.Show("Confirma Eliminar Registros do BD? ", "Procedimento para Zerar Dados Parcialmente", MessageBoxButtons.YesNo)
                    If opcaoZerarPart = vbYes Then
                        ' The ClnVendas calls run in this fixed sequence. An exception in any of
                        ' them skips the remaining calls and the success message, and this code
                        ' does not reverse the calls already made.
                        Dim clnvendas As New ClnVendas
                        clnvendas.MataCaixa("")
                        clnvendas.MataCompra1("")
                        clnvendas.MataCompra2("")
                        clnvendas.MataCp("")
                        clnvendas.MataCr("")
                        clnvendas.MataCreditos("")
                        clnvendas.MataEntrega("")
                        clnvendas.ZeraEstoque("")
                        clnvendas.MudaPedido("")
                        clnvendas.ApagaPedido("")
                        clnvendas.ApagaFolhaCaixa("")
                        MessageBox.Show("Registro excluído com sucesso", "Caixa, Compras, Cr, Cp, Creditos e Entregas", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    MessageBox.Show("Ocorreu um erro, talvez não foi definido nenhum valor para exclusão(")
                End Try
                ' The fields are cleared whether or not the wipe was confirmed or failed.
                UsernameTextBox.Clear()
                PasswordTextBox.Clear()
                UsernameTextBox.Focus()
            Else
                Try
                    'Instancia um objeto manipulador da classe ClnLogin
                    Dim objUser As New ClnLogin
                    'Atribuindo o login para a propriedade Usuario
                    objUser.Usuario = UsernameTextBox.Text  'Atribuindo o login à propriedade Usuario
                    'Cria um objeto SqlDataReader para verificar se esse usuário existe
                    Dim leitor As SqlDataReader     'erguendo a garra
                    ' PesquisaUsuario gets the typed name. Read is called once, so only the first
                    ' returned row supplies login, senha, acesso and data.
                    leitor = objUser.PesquisaUsuario(UsernameTextBox.Text) 'Pesquisando o nome
                    If leitor.Read Then
                        wUsuario = leitor("login")
                        Dim wsenha As String = leitor("senha")
                        wAcesso = leitor("acesso")
                        ' Formatting to dd/MM/yyyy drops the time of day, so the date test below
                        ' compares calendar days only. CDate parses that text with the current
                        ' culture.
                        wUltAce = Trim(Format(leitor("data"), "dd/MM/yyyy"))

                        ' Stored levels of 8 or more are lowered to 7. The string is converted to
                        ' a number for the comparison.
                        If wAcesso >= 8 Then
                            wAcesso = 7
                        End If
                        'Se o login existir comparará a senha digitada com a que foi buscada no banco e a data se nao ultrapassou a data final da licença
                        If Crypt(wsenha) = PasswordTextBox.Text And CDate(wUltAce) <= CDate(Trim(Format(Date.Now, "dd/MM/yyyy"))) Then
                            ' Alterar runs on the same ClnLogin whose Usuario was set above, and
                            ' only after both checks pass.
                            objUser.Alterar()
                            'instancia um objeto do tipo ClnVendas
                            Dim vds As New ClnVendas
                            'Cria um objeto SqlDataReader para ler os dados da empresa
                            Dim ldr2 As SqlDataReader     'erguendo a garra
                            ' The first VerifiEmp row overwrites the company, tax, e-mail and
                            ' layout fields. With no row, the field defaults remain.
                            ldr2 = vds.VerifiEmp("")
                            If ldr2.Read Then
                                wEmpreRazao = Trim(ldr2("Razao"))
                                wEmpreNome = Trim(ldr2("Nome"))
                                wEmpreCnpj = Trim(ldr2("cnpj"))
                                wEmpreIE = Trim(ldr2("IE"))
                                wEmpreIM = Trim(ldr2("IM"))
                                wEmpEnder = Trim(ldr2("Endereco"))
                                wEmpBairro = Trim(ldr2("Bairro"))
                                wEmpMunicipio = Trim(ldr2("Municipio"))
                                wEmpCEP = Trim(ldr2("CEP"))
                                wEmpTel = Trim(ldr2("Telefone"))
                                wEmpCel = Trim(ldr2("Celular"))
                                wBloqPe = Trim(ldr2("BloqPed"))
                                wwwSerSMTP = ldr2("ServidorSMTP")
                                wwwSenhaEmail = ldr2("SenhaEmail")
                                wwwtxtEmail = ldr2("Email")
                                wwwtxtPorta = ldr2("PortaEmail")
                                wEmpICMS = Trim(ldr2("icms"))
                                wEmpPIS = Trim(ldr2("pis"))
                                wEmpCOFINS = Trim(ldr2("cofins"))
                                wEmpICMSNFe = Trim(ldr2("icmsnfe"))
                                wEmpPISNFe = Trim(ldr2("pisnfe"))
                                wEmpCOFINSNFe = Trim(ldr2("cofinsnfe"))
                                wEmpIPINFe = Trim(ldr2("ipinfe"))
                                wEmpNumNFe = Trim(ldr2("numnfe"))
                                wLayoutSAT = Trim(ldr2("layoutsat"))
                                wTDescItemCup = Trim(ldr2("TDescItemCupom"))
                                wVerSistema = ldr2("DtVersaoSistema")
                                wEmpCNAE = ldr2("cnae")
                                wEmpcMuniFG = ldr2("cmunifg")
                                wLayoutNFe = ldr2("LayOutNFe")
                                wEmpMora = ldr2("Mora")
                                wEmpMulta = ldr2("Multa")
                            End If
                            wcxbanco = "workstation id=licencas.db.example;packet size=4096;user id=LicencasApp_Login;pwd=SENHA_LICENCAS;data source=licencas.db.example;persist security info=False;initial catalog=Licencas"
                            ' Refresh repaints the label at once, because the licensing calls
                            ' below run on the UI thread and block normal painting.
                            lblVeriServ.Visible = True
                            lblVeriServ.Refresh()
                            ' Errors here are swallowed and login continues. wwwSTCont, wwwSTFin
                            ' and wVerSistema keep their prior values, and AtunContrato is skipped
                            ' if the lookup throws.
                            Try
                                Dim LdrVer As SqlDataReader     'erguendo a garra
                                ' The lookup key is the CNPJ just read from the company row, or ""
                                ' if VerifiEmp returned no row.
                                LdrVer = vds.VerifiSTEmpresa(wEmpreCnpj)
                                If LdrVer.Read Then
                                    wwwSTCont = Trim(LdrVer("STCont"))
                                    wwwSTFin = Trim(LdrVer("STFin"))
                                    wVerSistema = LdrVer("Atualizacao")
                                End If
                                vds.AtunContrato(wEmpreCnpj)
                            Catch ex As Exception
                            End Try
                            ' This runs whether or not the licensing calls succeeded. It rebuilds
                            ' the connection from wLinha1 and wAcessoBanco as Login_Load does,
                            ' using the Data Source keyword, which SqlClient treats the same as
                            ' Server.
                            wcxbanco = "Data Source=" & wLinha1 & wAcessoBanco
                            lblVeriServ.Visible = False
                            lblVeriServ.Refresh()
                            PasswordTextBox.Clear()
                            Principal.Show()
                            Me.Hide()
                        Else    'Se comparar não bater, ou o user não existir ou temos um usurio com data de acesso com permissão vencida
                            MessageBox.Show("Senha Inválidos ou Usuário sem permissão de acesso ao Sistema..!")
                            UsernameTextBox.Clear()
                            PasswordTextBox.Clear()
                            UsernameTextBox.Focus()
                        End If
                    Else 'Se não localizar o login deve alertar ao usuário de que o eventual login não existe
                        UsernameTextBox.Clear()
                        PasswordTextBox.Clear()
                        MessageBox.Show("Usuário não Cadastrado..!!!")
                        UsernameTextBox.Focus()
                    End If
                Catch ex As Exception
                    UsernameTextBox.Clear()
                    PasswordTextBox.Clear()
                    MessageBox.Show("Falha ao Estabelecer Conexão..")
                    UsernameTextBox.Focus()
                    'trecho que afere se o numero do servidor existe e aplica a conexao
                    Dim instrucoes As String = "Informe o Numero do IP do Servidor "
                    Dim titulo As String = "Servidor não encontrado"
                    ' InputBox shows this value as its default text, so the box starts with 0.
                    Dim valor As String = 0
                    Dim inputuser As Object = InputBox(instrucoes, titulo, valor, 30, 500)
                    ' The typed host replaces wLinha1 instead of extending it. Typing H gives
                    ' H,1433;Initial Catalog=DB_Eventos; followed by wAcessoBanco. Cancel returns
                    ' an empty string, leaving only the port and catalog. The result lives only in
                    ' memory and takes effect on the next OK click.
                    wLinha1 = Trim(inputuser) & ",1433;Initial Catalog=DB_Eventos;"
                    wcxbanco = "Server=" & wLinha1 & wAcessoBanco
                End Try
            End If
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    'DLLS de interface Epson SAT----------------------------------------------------------------------------------------------------------
    Declare Function EPSON_SAT_Imprimir Lib "InterfaceEpsonNF.dll" (ByVal szXML As String, ByVal szTipo As String) As Integer
    ''' <summary>
    ''' Declare without a charset modifier marshals these String arguments as ANSI. Each native
    ''' function returns an Integer to the caller.
    ''' </summary>
    Declare Function EPSON_SAT_Imprimir_Cancelamento Lib "InterfaceEpsonNF.dll" (ByVal szXML As String, ByVal szQRCodeVenda As String, ByVal szTeste As String) As Integer
    Declare Function ConfiguraTaxaSerial Lib "InterfaceEpsonNF.dll" (ByVal dwTaxa As Integer) As Integer
    Declare Function IniciaPorta Lib "InterfaceEpsonNF.dll" (ByVal pszPorta As String) As Integer
    Declare Function FechaPorta Lib "InterfaceEpsonNF.dll" () As Integer
    Declare Function ImprimeTexto Lib "InterfaceEpsonNF.dll" (ByVal pszTexto As String) As Integer

    Dim iRetorno As Integer
    '-------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads the configuration files from the startup folder in a fixed order, then builds
        ' wcxbanco before anyone logs in. Me.Close inside a branch does not leave this handler, so
        ' every later block still runs after a file is created or found missing.
        Dim wLinha As String = ""
        wLocalImp = ""
        '------------------------------------------------------------------------------ARQUIVO DE IMPRESSORA MATRICIAL-------------------------
        If System.IO.File.Exists(Application.StartupPath & "\ArqImp.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\ArqImp.Prn")
            wLinha = reader.ReadLine
            ' Comparing a string with Nothing treats Nothing as "", so reading stops at the first
            ' empty line as well as at end of file. The lines are joined with no separator, and
            ' the other .Prn and .txt loops below behave the same way.
            Do While wLinha <> Nothing
                wLocalImp = wLocalImp & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        End If
        '------------------------------------------------------------------------------ARQUIVO DE PORTA DE IMPRESSORA-------------------------
        If System.IO.File.Exists(Application.StartupPath & "\PortaImpre.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\PortaImpre.Prn")
            wLinha = reader.ReadLine
            ' The default is cleared only when the file exists, so without the file "USB" stays.
            wPortaImpressora = ""
            Do While wLinha <> Nothing
                wPortaImpressora = wPortaImpressora & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        End If
        '------------------------------------------------------------------------------ARQUIVO DO LOCAL ACBR----------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\LocalACBr.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\LocalACBr.Prn")
            wLinha = reader.ReadLine
            Do While wLinha <> Nothing
                wLocalACBr = wLocalACBr & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        Else
            ' A missing file is created holding the startup folder, and wLocalACBr stays Nothing
            ' for this run.
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\LocalACBr.Prn", False)
            writer.WriteLine(Application.StartupPath)
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Local ACBr")
            Me.Close()
        End If

        'ARQUIVO DO LOCAL DO ACBR GERENTE--------------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\LocalACBrGer.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\LocalACBrGer.Prn")
            wLinha = reader.ReadLine
            Do While wLinha <> Nothing
                wLocalACBrGer = wLocalACBrGer & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        Else
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\LocalACBrGer.Prn", False)
            writer.WriteLine(Application.StartupPath)
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Local ACBrGer")
            Me.Close()
        End If

        '------------------------------------------------------------------------------ARQUIVO DO FISCAL--------------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\ArqFiscal.Txt") = False Then
            ' A new fiscal file holds three lines: the startup folder, an e-mail address and BEE.
            ' It is not read back during this run.
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\ArqFiscal.Txt", False) 'CRIA ARQUIVO DO FISCAL
            writer.WriteLine(Application.StartupPath & vbNewLine & "suporte@empresa.example" & vbNewLine & "BEE")
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Fiscal")
            Me.Close()
        Else
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\ArqFiscal.Txt")
            ' Exactly five lines are read by position: folder, e-mail, file type, SAT session
            ' number and the NFe print flag. Missing lines read as Nothing, so a three-line file,
            ' like the created one, sets wNumSessaoSAT and wTermImpNFe to Nothing and replaces
            ' their defaults.
            For i1 As Integer = 1 To 5
                wLinha = reader.ReadLine
                If i1 = 1 Then
                    wLocalFiscal = wLinha
                ElseIf i1 = 2 Then
                    wEmailFiscal = wLinha
                ElseIf i1 = 3 Then
                    wTArqFiscal = wLinha
                ElseIf i1 = 4 Then
                    wNumSessaoSAT = wLinha
                Else
                    wTermImpNFe = wLinha
                End If
            Next
            reader.Close()
        End If
        '-------------------------------------------LEITURA ARQUIVO DE NFE ----------------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\ArqNFe.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\ArqNFe.Prn")
            wLinha = reader.ReadLine
            Do While wLinha <> Nothing
                wLocalNFe = wLocalNFe & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
            ' UniNFe keeps the authorised XMLs beside its request folder, as CompactArq reads them.
            wLocalNFeXML = Mid(wLocalNFe, 1, 33) & "Enviado\Autorizados"
        Else
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\ArqNFe.Prn", False)
            writer.WriteLine(Application.StartupPath)
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Local NFe")
            Me.Close()
        End If
        'ARQUIVO DE RETORNO NFE-------------------------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\ArqNFeRet.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\ArqNFeRet.Prn")
            wLinha = reader.ReadLine
            Do While wLinha <> Nothing
                wLocalNFeRet = wLocalNFeRet & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        Else
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\ArqNFeRet.Prn", False)
            writer.WriteLine(Application.StartupPath)
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Local NFe Retorno")
            Me.Close()
        End If
        'ARQUIVO DE VALIDAÇÃO XML NFE------------------------------------------
        If System.IO.File.Exists(Application.StartupPath & "\ArqNFeVali.Prn") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\ArqNFeVali.Prn")
            wLinha = reader.ReadLine
            Do While wLinha <> Nothing
                wLocalNFeVali = wLocalNFeVali & wLinha
                wLinha = reader.ReadLine
            Loop
            reader.Close()
        Else
            Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\ArqNFeVali.Prn", False)
            writer.WriteLine(Application.StartupPath)
            writer.Close()
            MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo Local NFe Validação")
            Me.Close()
        End If
        '------------------------------------------------------------------------------LEITURA DO ARQUIVO DE UNIDADE---------------------------------------
        Dim wLinha4_1 As String = ""
        ' wLinha4 loses its "01" default here. It ends up as the joined lines of
        ' SGClientesCFG.txt, or "" when the file is missing.
        wLinha4 = ""
        If System.IO.File.Exists(Application.StartupPath & "\SGClientesCFG.txt") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\SGClientesCFG.txt")
            wLinha4_1 = reader.ReadLine
            Do While wLinha4_1 <> Nothing
                wLinha4 = wLinha4 & wLinha4_1
                wLinha4_1 = reader.ReadLine
            Loop
            reader.Close()
        Else
            MessageBox.Show("Não foi encontrado arquivo de Unidade")
            Me.Close()
        End If
        '------------------------------------------------------------------------------LEITURA DO ARQUIVO DE CONFIGURAÇÃO DO CUPOM------------------------
        Dim wLinha_Cup As String = ""
        Dim wLinha2_2 As String = ""
        ' The joined text stays in wLinha2_2, local to this handler. A missing file shows the
        ' message and closes the form.
        If System.IO.File.Exists(Application.StartupPath & "\SGClientesCup.txt") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\SGClientesCup.txt")
            wLinha_Cup = reader.ReadLine
            Do While wLinha_Cup <> Nothing
                wLinha2_2 = wLinha2_2 & wLinha_Cup
                wLinha_Cup = reader.ReadLine
            Loop
            reader.Close()
        Else
            MessageBox.Show("Não foi encontrado arquivo de Configuração")
            Me.Close()
        End If
        '------------------------------LEITURA DO ARQUIVO DE ACESSOS: BANCO, SUPORTE, MANUTENÇÃO E FTP----------------------
        If System.IO.File.Exists(Application.StartupPath & "\Acessos.txt") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\Acessos.txt")
            ' Acessos.txt is read strictly by position, one value per line, with no trimming, so a
            ' blank or shifted line moves every later value.
            wAcessoBanco = reader.ReadLine
            wSenhaSuporte = reader.ReadLine
            wSenhaManutencao = reader.ReadLine
            wUsuarioFTP = reader.ReadLine
            wSenhaFTP = reader.ReadLine
            reader.Close()
        Else
            MessageBox.Show("Não foi encontrado arquivo de Acessos")
            Me.Close()
        End If
        '------------------------------LEITURA DO ARQUIVO DO LOCAL DO BANCO DE DADOS-------------------------------------
        Dim wLinha3 As String = ""
        wLinha3 = ""
        ' The existence check and the open differ in letter case. Windows file names are
        ' case-insensitive, so both name the same file.
        If System.IO.File.Exists(Application.StartupPath & "\Banco.txt") = True Then
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\banco.txt")
            wLinha3 = reader.ReadLine
            Do While wLinha3 <> Nothing
                ' wLinha1 starts empty on a new form and receives the joined lines. Its text sits
                ' right after Server= and directly before wAcessoBanco, so the two must join into
                ' one valid connection string.
                wLinha1 = wLinha1 & wLinha3
                wLinha3 = reader.ReadLine
            Loop
            reader.Close()
        Else
            Me.Close()
        End If
        'String de conexão com o banco de dados
        wcxbanco = "Server=" & wLinha1 & wAcessoBanco
        'COMPARADOR DE CONEXÃO COM LOCALHOST OU COM OUTRO PC DA REDE para funcionar o acbrdll ai no pc
        If Mid(wLinha1, 1, 9) = "127.0.0.1" Then
            Dim wmac As String = ""
            ' The local branch writes Crypt of wmac into a new LogAcesso.Txt, then compares that
            ' same encoded value with EndServidor.
            If Not System.IO.File.Exists(Application.StartupPath & "\LogAcesso.Txt") Then
                Dim writer As New System.IO.StreamWriter(Application.StartupPath & "\LogAcesso.Txt", False)
                writer.WriteLine(Crypt(Trim(wmac)))
                writer.Close()
                MsgBox("Arquivo criado com sucesso", vbInformation, "Arquivo de Log")
                Me.Close()
            End If
            Dim vcxVendas1 As New ClnVendas
            Dim ldrVendas1 As SqlDataReader     'erguendo a garra
            ldrVendas1 = vcxVendas1.VerifiEmp("")
            If ldrVendas1.Read Then
                wEndMACServidor = Trim(ldrVendas1("EndServidor"))
                wEmpreCVSAT = Trim(ldrVendas1("ChaveVincula"))
                wEmpreCASAT = Trim(ldrVendas1("CodigoAtivSAT"))
            End If
            ' A mismatch replaces wChv_Key with the zero key. A match keeps its default.
            If wEndMACServidor <> Crypt(Trim(wmac)) Then
                wChv_Key = "0000000000"
            End If
        Else
            ' On a network client the marker is read from LogAcesso.txt as stored, already
            ' encoded, so it is compared with EndServidor without calling Crypt.
            Dim wmac2 As String = ""
            If System.IO.File.Exists(Application.StartupPath & "\LogAcesso.txt") = True Then
                Dim reader As New System.IO.StreamReader(Application.StartupPath & "\LogAcesso.txt")
                wLinha3 = reader.ReadLine
                Do While wLinha3 <> Nothing
                    wmac2 = wmac2 & wLinha3
                    wLinha3 = reader.ReadLine
                Loop
                reader.Close()
            Else
                Me.Close()
            End If
            Try
                Dim vcxVendas1 As New ClnVendas
                Dim ldrVendas1 As SqlDataReader     'erguendo a garra
                ldrVendas1 = vcxVendas1.VerifiEmp("")
                If ldrVendas1.Read Then
                    wEndMACServidor = Trim(ldrVendas1("EndServidor"))
                End If
                ' These columns are read outside the Read check. With no row the read throws, the
                ' Catch swallows it, and wChv_Key keeps its current value; an exception from
                ' VerifiEmp has the same effect.
                wEmpreCVSAT = Trim(ldrVendas1("ChaveVincula"))
                wEmpreIE = Trim(ldrVendas1("ie"))
                wEmpreCASAT = Trim(ldrVendas1("CodigoAtivSAT"))
                If wEndMACServidor <> Trim(wmac2) Then
                    wChv_Key = "0000000000"
                End If
            Catch ex As Exception
            End Try
        End If
        UsernameTextBox.Focus()
    End Sub

    Private Sub UsernameTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles UsernameTextBox.KeyPress
        ' Enter is turned into a Tab keystroke to move to the next control. Handled stops the
        ' Enter character from reaching the box.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub PasswordTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordTextBox.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ' Enter only focuses OK. A second Enter on the focused button clicks it and runs
            ' OK_Click.
            btnOk.Focus()
        End If
    End Sub

    '-----------------CRIPTOGRAFIA--------------------------------------------------------------
    Public Function Crypt(ByVal Text As String) As String
        ' Flips each character across code 128: codes below 128 gain 128 and codes above lose it,
        ' so applying Crypt twice returns the text. Example: A is 65, becomes Chr(193), and 193
        ' maps back to 65. Asc and Chr use the system ANSI code page.
        Dim i As Integer
        Dim index As Integer = 1
        Dim wCodigo As String = ""
        Dim lcrip As Integer = Len(Text)
        For i = index To lcrip
            If Asc(Mid(Text, i, 1)) < 128 Then
                wCodigo = Asc(Mid(Text, i, 1)) + 128
            ElseIf Asc(Mid(Text, i, 1)) > 128 Then
                wCodigo = Asc(Mid(Text, i, 1)) - 128
            End If
            ' The Mid statement replaces the character inside Text. Text is ByVal, so the caller's
            ' variable is unchanged and only the returned value carries the result.
            Mid(Text, i, 1) = Chr(wCodigo)
        Next
        Crypt = Text
    End Function
End Class
