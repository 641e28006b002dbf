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

End Class
