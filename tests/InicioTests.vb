''' <summary>The start: the program run from its Main in a folder start.sh prepares, the request
''' files its timer answers, the queued e-mail it sends; its background work against the stand-ins
''' that start.sh prepares and starts: the queued e-mail sent over SMTP (cEnviaEmail), new mail
''' fetched over POP3 (cRecebeEmail), the mobile database read over ODBC (cConexaoAzureMobile).</summary>
Public Class InicioTests

    Private Shared ReadOnly mPastaCorreio As String = Ambiente.Pasta & "correio/"

    Public Sub New()
        Ambiente.Prepara()
        ' As start.sh exports it: the folder's list of ODBC drivers.
        Environment.SetEnvironmentVariable("ODBCSYSINI", Ambiente.Pasta)
    End Sub

    ''' <summary>Runs one of the repository's scripts (start.sh, stubs/menu.sh) to its end.</summary>
    Private Shared Sub Script(ByVal pScript As String, ParamArray pArgumentos() As String)
        Process.Start(New ProcessStartInfo("bash", String.Join(" ", {IO.Path.Combine(Ambiente.Raiz(), pScript)}.Concat(pArgumentos).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>Runs the mail servers' stand-in on the folder's mail as start.sh does, during pAcao.</summary>
    Friend Shared Sub ComCorreio(ByVal pAcao As Action)
        Dim lCorreio As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "correio.exe") & """ """ & mPastaCorreio & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            Assert.Equal("pronto", lCorreio.StandardOutput.ReadLine())
            pAcao()
        Finally
            lCorreio.Kill()
            lCorreio.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub EnviaEntregaAoDestinatarioOuRespondeErroSemServidor()
        ComCorreio(Sub()
                       ' As MenuPersonalizado.EnviaEmail sends a queued one: the subject with its number.
                       Dim lResposta As String = New cEnviaEmail().Envia("localhost", "SENHA_EMAIL", "posto@localhost", "inicio@localhost", "Caixa-42", "Fechamento do caixa")
                       Assert.Contains("250 2.0.0", lResposta)
                       ' The transcript hides the password.
                       Assert.Contains("****", lResposta)
                       Assert.DoesNotContain(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("SENHA_EMAIL")), lResposta)
                   End Sub)
        Dim lMensagem As String = IO.File.ReadAllText(IO.Directory.GetFiles(mPastaCorreio & "inicio@localhost").Single())
        Assert.Contains("FROM: posto@localhost" & vbCrLf & "TO: inicio@localhost" & vbCrLf & "SUBJECT: Caixa-42" & vbCrLf & vbCrLf & "Fechamento do caixa" & vbCrLf, lMensagem)
        ' With no server the answer is ERRO, which the start writes to the audit as an error.
        Assert.Equal("ERRO", New cEnviaEmail().Envia("localhost", "SENHA_EMAIL", "posto@localhost", "inicio@localhost", "Caixa-43", ""))
    End Sub

    <Fact>
    Public Sub VerificaEmailNovoAvisaEDepoisGuardaOsDadosComOAnexo()
        sgp_variaveis_globais.connSGP = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=sgp_data")
        ' Data sent by another station with its file, in the box of the account of Sgp.ini.
        Dim lAnexo As Byte() = Text.Encoding.ASCII.GetBytes("EMPRESA;2;POSTO DOIS")
        Dim lCaixa As String = mPastaCorreio & "posto@localhost/"
        IO.Directory.CreateDirectory(lCaixa)
        IO.File.WriteAllText(lCaixa & "inicio-1.eml", String.Join(vbCrLf, {
            "Received: from posto2 (localhost [127.0.0.1]) by localhost with ESMTPA; 15 Dec 2026 10:00:05 -0300",
            "From: ""Posto Dois"" <posto2@localhost>", "To: ""Posto"" <posto@localhost>",
            "Subject: Envio de Dados do SGP (Sistema Gerenciador de Posto)", "Date: 15 Dec 2026 10:00:00 -0300",
            "MIME-Version: 1.0", "Content-Type: multipart/mixed;", vbTab & "boundary=""----=_NextPart_000_0001""", "",
            "------=_NextPart_000_0001", "Content-Type: text/plain;", "Content-Transfer-Encoding: 7bit", "",
            "Dados do posto: 12345678901234567890123", "",
            "------=_NextPart_000_0001", "Content-Type: application/octet-stream;", vbTab & "name=""dados.txt""",
            "Content-Transfer-Encoding: base64", "Content-Disposition: attachment;", vbTab & "filename=""dados.txt""", "",
            Convert.ToBase64String(lAnexo), "", "------=_NextPart_000_0001--", ""}))
        ' A service order with a bare sender address and no file.
        IO.File.WriteAllText(lCaixa & "inicio-6.eml", String.Join(vbCrLf, {"From: posto6@localhost", "To: ""Posto"" <posto@localhost>",
            "Subject: O.S. 9601", "Date: 15 Dec 2026 10:00:00 -0300", "", "Trocar o filtro", ""}))
        ComCorreio(Sub()
                       ' TimerEmail's check: a notice, nothing stored, the mail left on the server.
                       Assert.True(New cRecebeEmail().VerificaEmailNovo(False, True))
                       Assert.Equal(0, Ambiente.Consulta("SELECT * FROM EmailRecebido WHERE Identificador = 'inicio-1'").Rows.Count)
                       Assert.True(IO.File.Exists(lCaixa & "inicio-1.eml"))
                       ' RecebeDadosEmail's: the mail stored with its file, and taken off the server.
                       Assert.True(New cRecebeEmail().VerificaEmailNovo(True, False))
                   End Sub)
        Dim lEmail As DataRow = Ambiente.Consulta("SELECT * FROM EmailRecebido WHERE Identificador = 'inicio-1'").Rows(0)
        Assert.Equal("Posto Dois <posto2@localhost> <posto@localhost>", lEmail("Remetente") & " <" & lEmail("Email do Remetente") & "> <" & lEmail("Email do Destinatario") & ">")
        Assert.Equal("Dados do posto: 12345678901234567890123" & vbCrLf & vbCrLf, lEmail("Mensagem"))
        Assert.Equal(#12/15/2026 10:00:00 AM#, lEmail("Postado Em"))
        Assert.Equal(#12/15/2026 10:00:05 AM#, lEmail("Recebido Em"))
        Assert.Equal(lAnexo, Ambiente.Consulta("SELECT Imagem FROM ArquivoTemporario WHERE Identificador = 'inicio-1'").Rows(0)(0))
        Assert.False(IO.File.Exists(lCaixa & "inicio-1.eml"))
        Assert.Equal("posto6@localhost", Ambiente.Consulta("SELECT [Email do Remetente] FROM EmailRecebido WHERE Identificador = 'inicio-6'").Rows(0)(0))
        Assert.False(IO.File.Exists(lCaixa & "inicio-6.eml"))
        ' Other tests count the mails not yet processed.
        Ambiente.Executa("DELETE FROM EmailRecebido WHERE Identificador IN ('inicio-1', 'inicio-6')")
        Ambiente.Executa("DELETE FROM ArquivoTemporario WHERE Identificador = 'inicio-1'")
    End Sub

    <Fact>
    Public Sub ConexaoAzureMobileLePercentuaisPeloOdbc()
        ' The 2014_05_29_01 update's reading of the tax percentages.
        Dim lMobile As New cConexaoAzureMobile
        Assert.True(lMobile.AbreConexao())
        Assert.Equal(1, lMobile.ExecutaComandoSQL("INSERT INTO PercentualImposto VALUES (901, 0, '96100000', 0, 'TESTE', 12.5, 30.1)", 30))
        Dim lLinha As DataRow = lMobile.MontaDS("SELECT Codigo_PercentualImposto, AliquotaNacional_PercentualImposto FROM PercentualImposto ORDER BY Id_PercentualImposto ASC").Tables(0).Rows(0)
        Assert.Equal("96100000", lLinha(0))
        Assert.Equal("12.5", Convert.ToString(lLinha(1)).Replace(",", "."))
        Assert.True(lMobile.FechaConexao())
    End Sub

    ''' <summary>xdotool on the test's display; what it prints.</summary>
    Private Function Xdotool(ByVal pArgumentos As String) As String
        Dim lXdotool As Process = Process.Start(New ProcessStartInfo("xdotool", pArgumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim lSaida As String = lXdotool.StandardOutput.ReadToEnd()
        lXdotool.WaitForExit()
        Return lSaida.Trim()
    End Function

    ''' <summary>Waits for the window whose title matches pTitulo (a pattern of bytes: accented
    ''' letters as .*); its number.</summary>
    Private Function Janela(ByVal pTitulo As String) As String
        Dim lLimite As Date = Now.AddSeconds(30)
        Dim lJanela As String = ""
        ' Windows come and go while xdotool reads the tree, which fails that search: retried.
        Do While lJanela = ""
            Assert.True(Now < lLimite, "Nenhuma janela " & pTitulo)
            Threading.Thread.Sleep(200)
            lJanela = Xdotool("search --onlyvisible --name """ & pTitulo & """")
        Loop
        Return lJanela.Split(CChar(vbLf))(0)
    End Function

    ''' <summary>Presses pTecla on the window whose title matches pTitulo.</summary>
    Private Sub Tecla(ByVal pTitulo As String, ByVal pTecla As String)
        Xdotool("windowactivate --sync " & Janela(pTitulo) & " key " & pTecla)
    End Sub

    ''' <summary>Clicks pVezes at pX, pY of the window whose title matches pTitulo (a button's is its
    ''' text).</summary>
    Private Sub Clica(ByVal pTitulo As String, ByVal pX As Integer, ByVal pY As Integer, ByVal pVezes As Integer)
        Xdotool("mousemove --window " & Janela(pTitulo) & " " & pX & " " & pY & " click --repeat " & pVezes & " --delay 80 1")
    End Sub

    ''' <summary>The program started from its Main in the run folder pPasta, which start.sh prepares,
    ''' the mail server answering its first check for new mail and the day's backup's notice answered;
    ''' pAcao plays the user and the menu until the program ends.</summary>
    Private Sub ComOPrograma(ByVal pPasta As String, ByVal pAcao As Action)
        Script("start.sh", "-p", pPasta)
        Dim lInicio As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sgp_cadastro.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = pPasta}
        lInicio.EnvironmentVariables("SGP_DADOS") = pPasta
        lInicio.EnvironmentVariables("LANG") = "pt_BR.UTF-8"
        lInicio.EnvironmentVariables("ODBCSYSINI") = pPasta
        ComCorreio(Sub()
                       Dim lPrograma As Process = Process.Start(lInicio)
                       Try
                           ' The day's backup, made at the start, says it is done.
                           Tecla("^C.*pia Conclu", "Return")
                           pAcao()
                           Assert.True(lPrograma.WaitForExit(30000))
                       Finally
                           If Not lPrograma.HasExited Then lPrograma.Kill()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub InicioAbreATelaPedidaPeloMenuETerminaComFinalizaSgp()
        Dim lPasta As String = Ambiente.Pasta & "inicio/"
        ComOPrograma(lPasta, Sub()
                                 Script("stubs/menu.sh", "cadastro_banco", lPasta)
                                 ' Timer1 waits while a screen it opened is open: the screen is closed first.
                                 Tecla("^Cadastro de Bancos$", "Escape")
                                 Script("stubs/menu.sh", "Finaliza SGP", lPasta)
                             End Sub)
        Assert.True(IO.File.Exists(lPasta & "C:\Bradeza.Net\Backup\sgp_data.bak"))
        ' The finish request is taken off before the program ends.
        Assert.False(IO.File.Exists(lPasta & "sgp_cadastro.ini"))
    End Sub

    ''' <summary>The menu asks for the till of company 3232 on an opening it lacks: the screen opens
    ''' empty, its grid of entries too.</summary>
    Private Shared Sub PedeOCaixa(ByVal pPasta As String)
        Dim lMenu As New ProcessStartInfo("bash", """" & IO.Path.Combine(Ambiente.Raiz(), "stubs/menu.sh") & """ MovimentoCaixaPista """ & pPasta & """") With {.UseShellExecute = False}
        lMenu.EnvironmentVariables("SGP_EMPRESA") = "3232"
        lMenu.EnvironmentVariables("SGP_CHAMADA") = "19/01/2031|@|1|@|2|@|1|@|NF|@|"
        Process.Start(lMenu).WaitForExit()
    End Sub

    <Fact>
    Public Sub ErroNumEventoDaTelaMostraODialogoEATelaContinua()
        Dim lPasta As String = Ambiente.Pasta & "erro-evento/"
        ComOPrograma(lPasta, Sub()
                                 PedeOCaixa(lPasta)
                                 ' A double click in the empty grid: the screen's handler reads a row it lacks.
                                 Clica("^Movimento do Caixa de Pista$", 500, 250, 2)
                                 ' On the error dialog a letter naming none of its buttons (Mono's A, I) does nothing,
                                 ' and Escape is its Continue: the screen goes on, and closes.
                                 Janela("^&Continue$")
                                 Xdotool("key a i Escape")
                                 Tecla("^Movimento do Caixa de Pista$", "alt+s")
                                 ' The next request opens; there the dialog's Q, its Quit, ends the program.
                                 PedeOCaixa(lPasta)
                                 Clica("^Movimento do Caixa de Pista$", 500, 250, 2)
                                 Janela("^&Quit$")
                                 Xdotool("key q")
                             End Sub)
    End Sub

    <Fact>
    Public Sub ErroDeUmaTeclaFechaATelaEOProximoPedidoAbre()
        Dim lPasta As String = Ambiente.Pasta & "erro-tecla/"
        ComOPrograma(lPasta, Sub()
                                 ' Return in the empty grid, given the focus by a click, which the screen's ProcessCmdKey reads.
                                 PedeOCaixa(lPasta)
                                 Clica("^Movimento do Caixa de Pista$", 500, 250, 1)
                                 Tecla("^Movimento do Caixa de Pista$", "Return")
                                 ' Continue: the screen closed, the next request opens; there Quit ends.
                                 Clica("^&Continue$", 10, 10, 1)
                                 PedeOCaixa(lPasta)
                                 Clica("^Movimento do Caixa de Pista$", 500, 250, 1)
                                 Tecla("^Movimento do Caixa de Pista$", "Return")
                                 Clica("^&Quit$", 10, 10, 1)
                             End Sub)
    End Sub

    ''' <summary>A background MenuPersonalizado whose Timer1 answers requests until pFeito or 10
    ''' seconds; the screens it opens are answered by Telas.Dialogo.</summary>
    Private Sub Atende(ByVal pFeito As Func(Of Boolean))
        ' What the start's Load sets before its timer runs.
        ChamaDrive()
        bdSqlServer = True
        Using lMenu As New MenuPersonalizado
            lMenu.Timer1.Enabled = True
            Dim lLimite As Date = Now.AddSeconds(10)
            Do Until pFeito() OrElse Now > lLimite
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End Using
    End Sub

    <Fact>
    Public Sub PedidoDoMenuAntesDoPedidoDoCaixaQueRecebeOk()
        Telas.Atende()
        Dim lPedidoCaixa As String = Ambiente.Pasta & "VB.NET2008_VB.NET2003.ini"
        IO.File.WriteAllText(lPedidoCaixa, "[CAIXA]" & vbCrLf & "Nome do Programa=MovimentoObservacao" & vbCrLf & "dados=7|@|" & vbCrLf)
        Script("stubs/menu.sh", "cadastro_banco", Ambiente.Pasta)
        ' Each screen as it opens, with the request files still on disk.
        Dim lAbertas As New List(Of String)
        Telas.Dialogo = Function(pTela As Form) As DialogResult
                            lAbertas.Add(pTela.Name & " " & IO.File.Exists(Ambiente.Pasta & "sgp_cadastro.ini") & " " & IO.File.Exists(lPedidoCaixa))
                            Return DialogResult.Cancel
                        End Function
        Atende(Function() lAbertas.Count = 2)
        Assert.Equal({"cadastro_banco False True", "MovimentoObservacao False False"}, lAbertas)
        Assert.Equal("7|@|", sgp_variaveis_globais.gStringChamada)
        Assert.Equal("OK", IO.File.ReadAllText(Ambiente.Pasta & "Retorno_VB.NET2003.ini").TrimEnd())
        IO.File.Delete(Ambiente.Pasta & "Retorno_VB.NET2003.ini")
    End Sub

    <Fact>
    Public Sub PassoDeAtualizacaoQueFalhaNaoVoltaSemFim()
        Telas.Atende()
        ChamaDrive()
        bdSqlServer = True
        Assert.True(New CadastroDLL.cVersaoBancoDados With {.Versao = "9999.01", .Ordem = 1, .Descricao = "Passo que falha", .StringComando = "UPDATE TabelaInexistente SET Codigo = 1"}.Incluir())
        ' Should the failed step come back, it is marked applied after 3 seconds, which ends the start's loop.
        Using lRelogio As New Timer With {.Interval = 3000}
            AddHandler lRelogio.Tick, Sub() Ambiente.Executa("UPDATE VersaoBancoDados SET Atualizado = 1 WHERE Versao = '9999.01'")
            lRelogio.Start()
            Using lMenu As New MenuPersonalizado
                GetType(MenuPersonalizado).GetMethod("AtualizaVersaoBancoDados", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lMenu, Nothing)
            End Using
        End Using
        Ambiente.Executa("DELETE FROM VersaoBancoDados WHERE Versao = '9999.01'")
        ' The step tried once, and no success claimed.
        Assert.Equal({"Atualização Detectada!: Existe atualização a ser executada!", "Atualização de Versão!: Passo que falha"}, Telas.Mensagens)
    End Sub

    <Fact>
    Public Sub RotinaDeEmailEnviaAFilaAteOQueAindaSeEscreve()
        Telas.Atende()
        ' Company 0 comes first in the queue.
        For Each lEmail As CadastroDLL.cEmailEnviado In {
                New CadastroDLL.cEmailEnviado With {.Numero = 1, .EmailDestinatario = "fila@localhost", .Assunto = "Antigo", .CriadoEm = Now.AddMinutes(-10)},
                New CadastroDLL.cEmailEnviado With {.Numero = 2, .EmailDestinatario = "fila@localhost", .Assunto = "Escrevendo", .CriadoEm = Now},
                New CadastroDLL.cEmailEnviado With {.Numero = 3, .EmailDestinatario = "fila@localhost", .Assunto = "Pronto", .CriadoEm = Now, .EmailConcluido = True}}
            Assert.True(lEmail.Incluir())
        Next
        Script("stubs/menu.sh", "MovimentoEnviaMensagemEmailRotina", Ambiente.Pasta)
        Atende(Function() Not IO.File.Exists(Ambiente.Pasta & "sgp_cadastro.ini"))
        ' Unfinished after 5 minutes goes as it stands; unfinished before that stops the queue.
        Dim lFila As DataTable = Ambiente.Consulta("SELECT [Email Enviado], [Enviado Em] FROM EmailEnviado WHERE Empresa = 0 ORDER BY Numero")
        Assert.Equal({True, False, False}, lFila.Rows.Cast(Of DataRow)().Select(Function(r) CBool(r(0))).ToArray())
        Assert.True(Now - CDate(lFila.Rows(0)(1)) < TimeSpan.FromMinutes(1))
        Assert.Contains(Ambiente.Consulta("SELECT Observacao FROM Auditoria WHERE [Nome Interno do Programa] = 'MenuPersonalizado' AND Operacao = 30").Rows.Cast(Of DataRow)(),
                        Function(r) CStr(r(0)) Like "*P/:fila@localhost - Antigo")
        Ambiente.Executa("DELETE FROM EmailEnviado WHERE Empresa = 0")
    End Sub

    <Fact>
    Public Sub PassoDosPercentuaisQueFalhaNaoSeDaPorFeito()
        Telas.Atende()
        ChamaDrive()
        bdSqlServer = True
        ' A tax percentage with no name, which the step cannot read.
        Dim lMobile As New cConexaoAzureMobile
        Assert.True(lMobile.AbreConexao())
        Assert.Equal(1, lMobile.ExecutaComandoSQL("INSERT INTO PercentualImposto VALUES (-1, 0, '96100001', 0, NULL, 12.5, 30.1)", 30))
        Assert.True(lMobile.FechaConexao())
        Assert.True(New CadastroDLL.cVersaoBancoDados With {.Versao = "9999.02", .Ordem = 1, .Descricao = "Percentuais", .StringComando = "REGISTRO ESPECIAL|@|2014_05_29_01|@|"}.Incluir())
        Try
            Using lMenu As New MenuPersonalizado
                GetType(MenuPersonalizado).GetMethod("AtualizaVersaoBancoDados", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lMenu, Nothing)
            End Using
            Assert.False(CBool(Ambiente.Consulta("SELECT Atualizado FROM VersaoBancoDados WHERE Versao = '9999.02'").Rows(0)(0)))
        Finally
            Ambiente.Executa("DELETE FROM VersaoBancoDados WHERE Versao = '9999.02'")
            Assert.True(lMobile.AbreConexao())
            lMobile.ExecutaComandoSQL("DELETE FROM PercentualImposto WHERE Id_PercentualImposto = -1", 30)
            lMobile.FechaConexao()
        End Try
    End Sub

End Class
