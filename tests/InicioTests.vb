''' <summary>The start's background work against the stand-ins that start.sh prepares and starts:
''' the queued e-mail sent over SMTP (cEnviaEmail), new mail fetched over POP3 (cRecebeEmail), the
''' mobile database read over ODBC (cConexaoAzureMobile).</summary>
Public Class InicioTests

    Private Shared mPronto As Boolean
    Private ReadOnly mPastaCorreio As String = Ambiente.Pasta & "correio/"

    Public Sub New()
        Ambiente.Prepara()
        If mPronto Then Return
        mPronto = True
        ' What start.sh adds to a run folder: the stand-ins' databases, the ODBC driver, the skins.
        Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Ambiente.Raiz(), "start.sh") & """ -p """ & Ambiente.Pasta & """") With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("ODBCSYSINI", Ambiente.Pasta)
    End Sub

    ''' <summary>Runs the mail servers' stand-in on the folder's mail as start.sh does, during pAcao.</summary>
    Private Sub ComCorreio(ByVal pAcao As Action)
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
        ' Other tests count the mails not yet processed.
        Ambiente.Executa("DELETE FROM EmailRecebido WHERE Identificador = 'inicio-1'")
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

End Class
