''' <summary>Messages and e-mail: the outgoing queue the start sends, mail fetched and processed,
''' messages to users of the communication database (a database of its own), occurrences on
''' communications, notes and justifications.</summary>
Public Class MensagemTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the environment
    ''' prepared and the communication database's connection open before any ComunicaDLL record
    ''' below is read or written.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
        Call New ComunicaDLL.CConexao().AbreConexao()
    End Sub

    <Fact>
    Public Sub ProximoEmailAEnviarEOPrimeiroNaoEnviado()
        ' Three entries: 900/1 already sent, 900/2 concluded but not sent, and 901/1 neither sent
        ' nor concluded. The test shows that the next entry to send is chosen by the sent flag
        ' alone, whatever the concluded flag says.
        For Each lEmail As CadastroDLL.cEmailEnviado In {
                New CadastroDLL.cEmailEnviado With {.Empresa = 900, .Numero = 1, .EmailEnviado = True, .EmailConcluido = True, .CriadoEm = #12/1/2026#},
                New CadastroDLL.cEmailEnviado With {.Empresa = 900, .Numero = 2, .EmailConcluido = True, .Assunto = "Caixa", .CriadoEm = #12/2/2026#},
                New CadastroDLL.cEmailEnviado With {.Empresa = 901, .Numero = 1, .Assunto = "Estoque", .CriadoEm = #12/3/2026#}}
            Assert.True(lEmail.Incluir())
        Next
        ' As LoopVerificaEnviaEmail: the next one, reloaded by its key, marked sent with the time.
        Dim lFila As New CadastroDLL.cEmailEnviado
        ' ExisteEmailEnviar loads the found entry into lFila itself, so its subject and key can be
        ' read straight after the call.
        Assert.True(lFila.ExisteEmailEnviar())
        Assert.Equal("Caixa", lFila.Assunto)
        ' The entry is looked up again by the Empresa and Numero just found before Alterar is
        ' called with the same key.
        Assert.True(lFila.LocalizarCodigo(lFila.Empresa, lFila.Numero))
        ' The time is given as a dd/MM/yyyy text, and the last assertion reads it back as a date.
        lFila.EnviadoEm = "15/12/2026 10:30:00"
        lFila.EmailEnviado = True
        Assert.True(lFila.Alterar(lFila.Empresa, lFila.Numero))
        ' With 900/2 marked sent, the next entry is 901/1 even though it is not concluded.
        Assert.True(lFila.ExisteEmailEnviar())
        Assert.Equal("Estoque", lFila.Assunto)
        Assert.False(lFila.EmailConcluido)
        lFila.EmailEnviado = True
        Assert.True(lFila.Alterar(lFila.Empresa, lFila.Numero))
        ' Once all three entries are sent, the queue is empty and the call returns False.
        Assert.False(lFila.ExisteEmailEnviar())
        Assert.Equal(#12/15/2026 10:30:00 AM#, Ambiente.Consulta("SELECT [Enviado Em] FROM EmailEnviado WHERE Empresa = 900 AND Numero = 2").Rows(0)(0))
    End Sub

    ''' <summary>GravaMovimentoMensagem's steps: sender and recipient read from the communication
    ''' database, the message recorded in the program's.</summary>
    Private Function GravaMensagem(ByVal pRemetente As Integer, ByVal pDestinatario As Integer, ByVal pAssunto As String) As Boolean
        Dim lMensagem As New CadastroDLL.cMovimentoMensagem
        Dim lUsuarios As New ComunicaDLL.cUsuarioComunicacao
        ' Sender found: group, both companies, code and name are copied onto the message. If it is
        ' not found, those fields keep the message object's defaults.
        If lUsuarios.LocalizarCodigo(pRemetente) Then
            lMensagem.GrupoEmpresa = lUsuarios.GrupoEmpresa
            lMensagem.EmpresaGeral = lUsuarios.EmpresaGlobal
            lMensagem.EmpresaLocal = lUsuarios.EmpresaLocal
            lMensagem.CodigoRemetente = lUsuarios.CodigoGlobal
            lMensagem.NomeRemetente = lUsuarios.Nome
        End If
        ' The same lUsuarios object is reused for the recipient. Only the recipient's company,
        ' code and name are taken, and an unknown code leaves them unset, so the code reads back
        ' as 0.
        If lUsuarios.LocalizarCodigo(pDestinatario) Then
            lMensagem.EmpresaGeralDestinatario = lUsuarios.EmpresaGlobal
            lMensagem.CodigoDestinatario = lUsuarios.CodigoGlobal
            lMensagem.NomeDestinatario = lUsuarios.Nome
        End If
        ' Both sequences are 1 on every call, yet the test expects three rows, so repeated values
        ' do not stop the insert.
        lMensagem.CodigoSequenciaGeral = 1
        lMensagem.CodigoSequenciaLocal = 1
        lMensagem.Assunto = pAssunto
        ' Formatting Now and parsing it back keeps whole seconds only.
        lMensagem.CriadoEm = CDate(Format(Now(), "dd/MM/yyyy") & " " & Format(Now(), "HH:mm:ss"))
        ' Zero time. The test expects "Enviado Em" to read back as DBNull, so this value leaves
        ' that column empty.
        lMensagem.EnviadoEm = CDate("00:00:00")
        lMensagem.SincronizadacomServidorEm = CDate("00:00:00")
        lMensagem.Status = ""
        Return lMensagem.Incluir()
    End Function

    <Fact>
    Public Sub MensagemAVariosUsuariosGravadaUmaVezParaCada()
        For Each lUsuario As ComunicaDLL.cUsuarioComunicacao In {
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 901, .Nome = "Posto Centro", .EmpresaGlobal = 12, .EmpresaLocal = 1, .GrupoEmpresa = 3},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 902, .Nome = "Suporte", .EmpresaGlobal = 7},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 903, .Nome = "Gerente", .EmpresaGlobal = 12}}
            Assert.True(lUsuario.Incluir())
        Next
        ' 999 has no user record, so its message tests the path where the recipient is not found.
        For Each lDestinatario As Integer In {902, 903, 999}
            Assert.True(GravaMensagem(901, lDestinatario, "Fechamento"))
        Next
        Dim lLinhas As DataTable = Ambiente.Consulta("SELECT * FROM MovimentoMensagem WHERE Assunto = 'Fechamento' ORDER BY [Codigo do Destinatario]")
        ' Ordering by recipient code puts the unknown recipient (code 0) first, then 902 and 903.
        Assert.Equal(3, lLinhas.Rows.Count)
        ' An unknown recipient keeps the defaults and the message is still recorded.
        Assert.Equal(0, CInt(lLinhas.Rows(0)("Codigo do Destinatario")))
        Assert.Equal("Suporte", lLinhas.Rows(1)("Nome do Destinatario"))
        Assert.Equal(7, CInt(lLinhas.Rows(1)("Empresa Geral do Destinatario")))
        Assert.Equal("Gerente", lLinhas.Rows(2)("Nome do Destinatario"))
        For Each lLinha As DataRow In lLinhas.Rows
            Assert.Equal("Posto Centro", lLinha("Nome do Remetente"))
            Assert.Equal(3, CInt(lLinha("Grupo de Empresa")))
            Assert.True(IsDBNull(lLinha("Enviado Em")))
        Next
    End Sub

    <Fact>
    Public Sub EmailRecebidoGravadoUmaVezEProcessado()
        Dim lEmail As New CadastroDLL.cEmailRecebido
        ' The identifier is not there yet, so the first Incluir below is a new record.
        Assert.False(lEmail.LocalizarCodigo("UIDL-900"))
        lEmail.Identificador = "UIDL-900"
        lEmail.Remetente = "Posto Centro"
        lEmail.EmailRemetente = "centro@posto.example"
        lEmail.Assunto = "Envio de Dados do SGP (Sistema Gerenciador de Posto)"
        lEmail.PostadoEm = #12/15/2026 9:00:00 AM#
        Assert.True(lEmail.Incluir())
        ' A second Incluir with the same identifier is refused.
        Assert.False(lEmail.Incluir())
        ' The attachment, as cRecebeEmail.GravaImagem stores it and GravaArquivoEmAnexo reads it.
        Dim lComando As New OleDb.OleDbCommand("INSERT INTO ArquivoTemporario ( Identificador, Imagem, Tamanho, [Nome do Arquivo] ) VALUES (?,?,?,?)",
                                               New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=sgp_data"))
        lComando.Parameters.Add("@Identificador", OleDb.OleDbType.VarChar, 70).Value = "UIDL-900"
        ' Three bytes, including 255, to check that the binary column returns them unchanged.
        lComando.Parameters.Add("@Imagem", OleDb.OleDbType.Binary, 3).Value = New Byte() {1, 2, 255}
        ' Tamanho is a text column, so the size 3 is sent as VarChar.
        lComando.Parameters.Add("@Tamanho", OleDb.OleDbType.VarChar, 50).Value = 3
        lComando.Parameters.Add("@Nome", OleDb.OleDbType.VarChar, 50).Value = "c:\dados.zip"
        ' The command has a connection of its own, opened and closed around this single insert.
        lComando.Connection.Open()
        lComando.ExecuteNonQuery()
        lComando.Connection.Close()
        Assert.Equal(New Byte() {1, 2, 255}, CType(Ambiente.Consulta("SELECT Imagem FROM ArquivoTemporario WHERE Identificador = 'UIDL-900'").Rows(0)(0), Byte()))
        ' As RecebeDadosEmail: the e-mails not processed with their files, then marked processed.
        Dim lSQL As String = "SELECT EmailRecebido.Identificador, ArquivoTemporario.[Nome do Arquivo] FROM EmailRecebido, ArquivoTemporario" &
                             " WHERE EmailRecebido.[Email Processado] = 0 AND ArquivoTemporario.Identificador = EmailRecebido.Identificador"
        ' Only e-mails not yet processed that also have a file under the same identifier are
        ' returned: here one row.
        Dim lPendentes As DataTable = lEmail.MontaDS(lSQL).Tables(0)
        Assert.Equal(1, lPendentes.Rows.Count)
        Assert.True(lEmail.LocalizarCodigo(lPendentes.Rows(0)("Identificador")))
        Assert.Equal(#12/15/2026 9:00:00 AM#, lEmail.PostadoEm)
        lEmail.EmailProcessado = True
        Assert.True(lEmail.Alterar("UIDL-900"))
        ' Once the e-mail is marked processed, the same join returns nothing.
        Assert.Equal(0, lEmail.MontaDS(lSQL).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub OcorrenciaDaComunicacaoVistaGravadaUmaVez()
        Dim lOcorrencia As New ComunicaDLL.cMovimentoOcorrencia
        ' ExisteCodigo checks the pair of occurrence code and communication code.
        Assert.False(lOcorrencia.ExisteCodigo(100, 900))
        lOcorrencia.CodigoOcorrencia = 100
        lOcorrencia.CodigoComunicacao = 900
        lOcorrencia.CodigoUsuarioGlobal = 901
        lOcorrencia.Criadaem = #12/15/2026 8:00:00 AM#
        Assert.True(lOcorrencia.Incluir())
        Assert.True(lOcorrencia.ExisteCodigo(100, 900))
        ' The same occurrence code 100 for communication 901 is not found, so both codes must
        ' match.
        Assert.False(lOcorrencia.ExisteCodigo(100, 901))
        ' The occurrence is read back through the communication database's connection: exactly one
        ' row for communication 900.
        Assert.Equal(1, New ComunicaDLL.CConexao().MontaDS("SELECT * FROM MovimentoOcorrencia WHERE [Codigo da Comunicacao] = 900", "MovimentoOcorrencia").Tables("MovimentoOcorrencia").Rows.Count)
    End Sub

    <Fact>
    Public Sub JustificativaNumeradaEAchadaPeloAbastecimento()
        ' DadosInterno is a "|@|"-separated text. The second justification shares the date and
        ' time and differs only in this text.
        Dim lJustificativa As New CadastroDLL.cMovimentoJustificativa With {.Data = #12/15/2026#, .Hora = #10:05:00 AM#, .Justificativa = "Bico travado",
                                                                             .DadosInterno = "900|@|3|@|15/12/2026|@|10:05:00|@|"}
        Assert.True(lJustificativa.Incluir())
        Dim lNumero As Integer = lJustificativa.Numero
        lJustificativa.DadosInterno = "900|@|4|@|15/12/2026|@|10:05:00|@|"
        lJustificativa.Justificativa = "Queda de energia"
        Assert.True(lJustificativa.Incluir())
        ' Incluir sets Numero on the object, and each insert is one higher than the one before.
        Assert.Equal(lNumero + 1, lJustificativa.Numero)
        Dim lBusca As New CadastroDLL.cMovimentoJustificativa
        ' The lookup needs date, time and DadosInterno. Because both records share the date and
        ' time, the text alone tells them apart.
        Assert.True(lBusca.LocalizarRegistroAbastecimento(#12/15/2026#, #10:05:00 AM#, "900|@|3|@|15/12/2026|@|10:05:00|@|"))
        Assert.Equal("Bico travado", lBusca.Justificativa)
        ' Deleting by number removes only the first record. The second is still found by its own
        ' text.
        Assert.True(lBusca.Excluir(lBusca.Numero))
        Assert.False(lBusca.LocalizarRegistroAbastecimento(#12/15/2026#, #10:05:00 AM#, "900|@|3|@|15/12/2026|@|10:05:00|@|"))
        Assert.True(lBusca.LocalizarRegistroAbastecimento(#12/15/2026#, #10:05:00 AM#, "900|@|4|@|15/12/2026|@|10:05:00|@|"))
    End Sub

    <Fact>
    Public Sub ObservacaoUltimaDoTipoNaEmpresa()
        ' Two observations of type 1 in company 900, one of type 2 and one of type 1 in company
        ' 901, so the lookups below must filter on both company and type.
        For Each lObservacao As CadastroDLL.cMovimentoObservacao In {
                New CadastroDLL.cMovimentoObservacao With {.Empresa = 900, .TipoObservacao = 1, .CodigoProduto = 5, .Observacao = "Produto 5"},
                New CadastroDLL.cMovimentoObservacao With {.Empresa = 900, .TipoObservacao = 1, .CodigoProduto = 8, .Observacao = "Produto 8"},
                New CadastroDLL.cMovimentoObservacao With {.Empresa = 900, .TipoObservacao = 2, .CodigoProduto = 9, .Observacao = "Cliente 9"},
                New CadastroDLL.cMovimentoObservacao With {.Empresa = 901, .TipoObservacao = 1, .CodigoProduto = 9, .Observacao = "Outra empresa"}}
            Assert.True(lObservacao.Incluir())
        Next
        Dim lObs As New CadastroDLL.cMovimentoObservacao
        ' The last observation of type 1 in company 900 is Produto 8. The type-2 row and company
        ' 901's row are skipped.
        Assert.True(lObs.LocalizarUltimo(900, 1))
        Assert.Equal("Produto 8", lObs.Observacao)
        ' Stepping back from Produto 8 gives Produto 5.
        Assert.True(lObs.LocalizarAnterior())
        Assert.Equal("Produto 5", lObs.Observacao)
        ' No type-3 observation exists for company 900, so the lookup returns False.
        Assert.False(lObs.LocalizarUltimo(900, 3))
    End Sub

End Class
