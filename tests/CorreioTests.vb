''' <summary>Mail the program sends and receives, with the outside programs it runs as start.sh
''' prepares them (WinRar, the mailer cEmail) and the mail servers' stand-in: the message that
''' MovimentoEnviaMensagemEmail queues, a day's data that EnviaDadosEmail packs and mails and that
''' RecebeDadosEmail fetches, unpacks and imports. Companies 891 and 89.</summary>
Public Class CorreioTests

    Public Sub New()
        Ambiente.Prepara()
    End Sub

    <Fact>
    Public Sub MensagemFicaNaFilaDeEmailDaEmpresa()
        ' The screen opens on the second of each list: lists of two.
        Ambiente.Executa("INSERT INTO TipoEnviarMensagem VALUES (891, 'E-MAIL 891'), (892, 'SMS 892')")
        Ambiente.Executa("INSERT INTO TipoMensagem VALUES (891, 'AVISO 891'), (892, 'PEDIDO 892')")
        Dim lTela As Form = Telas.Inicia(Of MovimentoEnviaMensagemEmail)(891)
        Telas.Digita(lTela, "txtAssunto", "Troca de turno")
        Telas.Digita(lTela, "txtMensagem", "Caixa fechado sem faltas.")
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        ' The company's first, complete and not sent, from and to the addresses of Sgp.ini.
        Dim lEmail As New CadastroDLL.cEmailEnviado
        Assert.True(lEmail.LocalizarCodigo(891S, 1), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("posto@localhost|posto@localhost|Troca de turno|Caixa fechado sem faltas.|True|False",
                     String.Join("|", lEmail.EmailRemetente, lEmail.EmailDestinatario, lEmail.Assunto, lEmail.Mensagem, lEmail.EmailConcluido, lEmail.EmailEnviado))
        Assert.True(Now - lEmail.CriadoEm < TimeSpan.FromMinutes(1))
        ' Left unsent, it would hold up the queue of the tests that send it.
        Ambiente.Executa("DELETE FROM EmailEnviado WHERE Empresa = 891")
    End Sub

    <Fact>
    Public Sub DadosDoDiaEnviadosPorEmailSaoRecebidosEImportados()
        Dim lOntem As Date = Today.AddDays(-1)
        Assert.True(New CadastroDLL.cMovimentoFaltaCaixa With {.Empresa = 89, .CodigoFuncionario = 3, .Data = lOntem, .Periodo = 1, .TipoMovimento = "F", .Ordem = 1, .Valor = 7.25D, .Observacao = "FALTA 89"}.Incluir())
        ' Yesterday's cash shortages, packed and mailed to the address of Sgp.ini.
        Dim lTela As Form = Telas.Inicia(Of EnviaDadosEmail)(89)
        Telas.Clica(lTela, "btnDescmarcaTudo")
        Dim lLinhas As DataTable = CType(CType(Telas.Controle(lTela, "dtgDados"), DataGrid).DataSource, DataSet).Tables(0)
        lLinhas.Select("NomeTabela = 'Movimento_Falta_Caixa'")(0)("Envia") = True
        InicioTests.ComCorreio(Sub() Telas.Clica(lTela, "btnOk"))
        lTela.Close()
        Assert.Contains("Dados Enviado: Dados enviado com sucesso!", Telas.Mensagens)
        Dim lArquivo As String = "Movimento_Falta_Caixa_89_" & Format(lOntem, "dd_MM_yyyy") & "_a_" & Format(lOntem, "dd_MM_yyyy")
        Assert.False(IO.File.Exists(lArquivo & ".XML"))
        ' Received as another station's data: fetched, unpacked and imported.
        Ambiente.Executa("DELETE FROM Movimento_Falta_Caixa WHERE Empresa = 89")
        Dim lRecebe As Form = Telas.Abre(Of RecebeDadosEmail)()
        InicioTests.ComCorreio(Sub() Telas.Clica(lRecebe, "btnRecebeEmail"))
        Telas.Digita(lRecebe, "txtDataInicial", Format(lOntem, "dd/MM/yyyy"))
        Telas.Digita(lRecebe, "txtDataFinal", Format(lOntem, "dd/MM/yyyy"))
        Telas.Clica(lRecebe, "btnProcessaEmail")
        lRecebe.Close()
        Assert.Equal({"3|F|7,25|FALTA 89"}, Ambiente.Consulta("SELECT * FROM Movimento_Falta_Caixa WHERE Empresa = 89").Rows.Cast(Of DataRow)().
                     Select(Function(r) String.Join("|", r("Codigo do Funcionario"), r("Tipo de Movimento"), r("Valor"), r("Observacao"))).ToArray())
        Assert.False(IO.File.Exists("C:\VB5\Sgp\Data\" & lArquivo & ".XML"))
    End Sub

    <Fact>
    Public Sub MensagemComLinhasQueComecamComPontoChegaInteira()
        ' A line of the text that is a dot alone, or begins with one, is text and not the end of the message.
        InicioTests.ComCorreio(Sub() Assert.Contains("250 2.0.0", New cEnviaEmail().Envia("localhost", "SENHA_EMAIL", "posto@localhost", "ponto@localhost", "Caixa-44", "Contagem" & vbCrLf & "." & vbCrLf & ".5 litro a mais")))
        Assert.EndsWith(vbCrLf & vbCrLf & "Contagem" & vbCrLf & "." & vbCrLf & ".5 litro a mais" & vbCrLf, IO.File.ReadAllText(IO.Directory.GetFiles(Ambiente.Pasta & "correio/ponto@localhost").Single()))
    End Sub

    <Fact>
    Public Sub EmailRecebidoGuardaAsLinhasQueComecamComPonto()
        sgp_variaveis_globais.connSGP = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=sgp_data")
        Dim lCaixa As String = Ambiente.Pasta & "correio/posto@localhost/"
        IO.Directory.CreateDirectory(lCaixa)
        IO.File.WriteAllText(lCaixa & "correio-1.eml", String.Join(vbCrLf, {
            "Received: from posto7 (localhost [127.0.0.1]) by localhost with ESMTPA; 15 Dec 2026 10:00:05 -0300",
            "From: posto7@localhost", "To: ""Posto"" <posto@localhost>", "Subject: O.S. 9701", "Date: 15 Dec 2026 10:00:00 -0300",
            "", "Contagem", ".", ".5 litro a mais", ""}))
        InicioTests.ComCorreio(Sub() Assert.True(New cRecebeEmail().VerificaEmailNovo(True, False)))
        Assert.Equal("Contagem" & vbCrLf & "." & vbCrLf & ".5 litro a mais" & vbCrLf, Ambiente.Consulta("SELECT Mensagem FROM EmailRecebido WHERE Identificador = 'correio-1'").Rows(0)(0))
        ' Other tests count the mails not yet processed.
        Ambiente.Executa("DELETE FROM EmailRecebido WHERE Identificador = 'correio-1'")
    End Sub

End Class
