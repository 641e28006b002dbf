''' <summary>The screens of messages and e-mail, each opened as the program opens it: notes on
''' registration items, messages to users of the communication database, the communications
''' pending for the user, and the data sent to and received from other stations by e-mail.
''' Companies 781 to 784, and 86 for the data files (their names hold the company in two digits).</summary>
Public Class MensagemTelasTests

    ''' <summary>The globals the start and the menu's request file set.</summary>
    Public Sub New()
        Telas.Atende()
        Call New ComunicaDLL.CConexao().AbreConexao()
        sgp_variaveis_globais.bdSqlServer = True
        sgp_variaveis_globais.Conectar = New CadastroDLL.CConexao
        sgp_variaveis_globais.connSGP = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=sgp_data")
        sgp_variaveis_globais.gUsuario = 1
    End Sub

    ''' <summary>One of the screen's own routines that no button reaches here (see each test).</summary>
    Private Shared Sub Executa(ByVal pTela As Form, ByVal pRotina As String)
        pTela.GetType.GetMethod(pRotina, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pTela, Nothing)
        Application.DoEvents()
    End Sub

    ''' <summary>A key pressed in the control that has the focus: its key down, then its character if it types one.</summary>
    Private Shared Sub Tecla(ByVal pTela As Form, ByVal pTecla As Keys, Optional ByVal pCaractere As Integer = 0)
        Dim lControle As Control = pTela.ActiveControl
        Dim lWndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        lWndProc.Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H100, New IntPtr(pTecla), IntPtr.Zero)})
        If pCaractere <> 0 Then lWndProc.Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H102, New IntPtr(pCaractere), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ObservacaoGravadaNoProduto()
        Assert.True(New CadastroDLL.cProduto With {.Codigo = 781, .Nome = "OLEO DAS NOTAS"}.Incluir())
        sgp_variaveis_globais.gEmpresa = 781
        Dim lTela As Form = Telas.Abre(Of MovimentoObservacao)()
        Telas.Clica(lTela, "btnNovo")
        CType(Telas.Controle(lTela, "cboTipoObservacao"), ComboBox).SelectedIndex = 0
        CType(Telas.Controle(lTela, "cboCadastro"), ComboBox).SelectedValue = 781
        Telas.Digita(lTela, "txtObservacao", "Trocar a cada 5.000 km")
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        Dim lObservacao As New CadastroDLL.cMovimentoObservacao
        Assert.True(lObservacao.LocalizarCodigo(781S, 1S, 781), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("Trocar a cada 5.000 km", lObservacao.Observacao)
    End Sub

    <Fact>
    Public Sub MensagemGravadaDeUmUsuarioAOutroDoGrupo()
        sgp_variaveis_globais.gEmpresa = 782
        Assert.True(New CadastroDLL.cEmpresa With {.Codigo = 782, .Nome = "POSTO DAS MENSAGENS", .EmpresaGlobal = 78}.Incluir())
        Assert.True(New ComunicaDLL.cEmpresa With {.Codigo = 78, .EmpresaGrupo = 8}.Incluir())
        ' The users of the company, of the support (company 7) and of its group are offered.
        For Each lUsuario As ComunicaDLL.cUsuarioComunicacao In {
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 780, .Nome = "AUXILIAR 782", .EmpresaGlobal = 78},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 781, .Nome = "GERENTE 782", .EmpresaGlobal = 78},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 782, .Nome = "SUPORTE 7", .EmpresaGlobal = 7},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 783, .Nome = "POSTO DO GRUPO 8", .EmpresaGlobal = 79, .GrupoEmpresa = 8},
                New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 784, .Nome = "POSTO DE FORA", .EmpresaGlobal = 90, .GrupoEmpresa = 9}}
            Assert.True(lUsuario.Incluir())
        Next
        ' The screen opens on the second of each list and goes back to the first: lists of two.
        Ambiente.Executa("INSERT INTO TipoEnviarMensagem VALUES (781, 'E-MAIL'), (782, 'SMS')")
        Ambiente.Executa("INSERT INTO TipoMensagem VALUES (781, 'AVISO'), (782, 'PEDIDO')")
        Dim lTela As Form = Telas.Abre(Of MovimentoEnviaMensagemEmail)()
        Dim lDestinatario As ComboBox = CType(Telas.Controle(lTela, "cboDestinatario"), ComboBox)
        Dim lNomes As String() = lDestinatario.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("Nome"))).ToArray()
        Assert.Contains("POSTO DO GRUPO 8", lNomes)
        Assert.DoesNotContain("POSTO DE FORA", lNomes)
        ' Sender and recipient are chosen in the lists that come up over their boxes (the sender's
        ' has the focus); leaving a list fills its box. Under Mono the boxes' clearing leaves each
        ' list on its first entry, which choosing again does not change: other entries are chosen.
        CType(Telas.Controle(lTela, "cboRemetente"), ComboBox).SelectedValue = 781
        Foca(lTela, "txtDestinatario")
        lDestinatario.SelectedValue = 782
        Foca(lTela, "txtAssunto")
        Telas.Digita(lTela, "txtAssunto", "Bomba 3 parada")
        Telas.Digita(lTela, "txtMensagem", "Favor enviar o tecnico.")
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        Dim lGravadas As DataTable = Ambiente.Consulta("SELECT * FROM MovimentoMensagem WHERE Assunto = 'Bomba 3 parada'")
        Assert.True(lGravadas.Rows.Count = 1, String.Join(vbLf, Telas.Mensagens))
        Dim lMensagem As DataRow = lGravadas.Rows(0)
        Assert.Equal("GERENTE 782|78|SUPORTE 7|7|781|781|GERENTE 782|SUPORTE 7|Favor enviar o tecnico.",
                     String.Join("|", lMensagem("Nome do Remetente"), lMensagem("Empresa Geral"), lMensagem("Nome do Destinatario"), lMensagem("Empresa Geral do Destinatario"),
                                 lMensagem("Enviar Como"), lMensagem("Tipo de Mensagem"), lMensagem("Email do Remetente"), lMensagem("Email do Destinatario"), lMensagem("Mensagem")))
        ' Ok also queued it by e-mail: out of the way of the e-mail queue's tests.
        Ambiente.Executa("DELETE FROM EmailEnviado WHERE Empresa = 782")
    End Sub

    <Fact>
    Public Sub MensagemGravaOModoEOTipoEscolhidosComEnter()
        sgp_variaveis_globais.gEmpresa = 784
        Ambiente.Executa("INSERT INTO UsuarioComunicacao ([Codigo Global], Nome, [Empresa Global]) VALUES (787, 'MARTA 784', 0), (788, 'NELSON 784', 0)", "sgp_comunica")
        Ambiente.Executa("INSERT INTO TipoEnviarMensagem VALUES (783, 'E-MAIL 784'), (784, 'SMS 784')")
        Ambiente.Executa("INSERT INTO TipoMensagem VALUES (783, 'AVISO 784'), (784, 'SOLICITACAO 784')")
        Dim lTela As Form = Telas.Abre(Of MovimentoEnviaMensagemEmail)()
        ' Each list opens on its first entry: the next one is chosen with Down and taken with Enter.
        Dim lEscolhas As New List(Of String)
        For Each lLista As String In {"cboMensagemPor", "cboTipoMensagem"}
            Foca(lTela, lLista)
            Tecla(lTela, Keys.Down)
            lEscolhas.Add(CStr(CType(Telas.Controle(lTela, lLista), ComboBox).SelectedValue))
            Tecla(lTela, Keys.Return, 13)
        Next
        Telas.Digita(lTela, "txtAssunto", "Assunto 784")
        Telas.Digita(lTela, "txtMensagem", "Mensagem 784")
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        Ambiente.Executa("DELETE FROM EmailEnviado WHERE Empresa = 784")
        Dim lGravadas As DataTable = Ambiente.Consulta("SELECT [Enviar Como], [Tipo de Mensagem] FROM MovimentoMensagem WHERE Assunto = 'Assunto 784'")
        Assert.True(lGravadas.Rows.Count = 1, String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(String.Join("|", lEscolhas), String.Join("|", lGravadas.Rows(0)(0), lGravadas.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub ComunicacaoPendenteVistaEMostrada()
        sgp_variaveis_globais.gEmpresaGlobal = 79
        sgp_variaveis_globais.gUsuarioGlobal = 786
        Assert.True(New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 785, .Nome = "ANA DA MATRIZ", .EmpresaGlobal = 7}.Incluir())
        Assert.True(New ComunicaDLL.cUsuarioComunicacao With {.CodigoGlobal = 786, .Nome = "BRUNO DO POSTO", .EmpresaGlobal = 79, .EmpresaLocal = 3}.Incluir())
        Ambiente.Executa("INSERT INTO ModalidadeComunicacao VALUES (785, 'Aviso')", "sgp_comunica")
        Ambiente.Executa("INSERT INTO PrioridadeComunicacao VALUES (785, 'Alta')", "sgp_comunica")
        ' Pending for the user; concluded; another user's.
        Ambiente.Executa("INSERT INTO MovimentoComunicacao VALUES (785, 785, 79, 786, 'Preco novo', 'Diesel a 6,19 amanha.', 785, 785, '2026-12-14 08:00:00', 1, 1, 0, 0)," &
                         " (786, 785, 79, 786, 'Antiga', '', 785, 785, '2026-12-13 08:00:00', 0, 0, 1, 0), (787, 785, 79, 785, 'Outro', '', 785, 785, '2026-12-14 09:00:00', 0, 0, 0, 0)", "sgp_comunica")
        Dim lTela As Form = Telas.Abre(Of MovimentoComunicacaoGIC)()
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgComunicacao"), DataGrid)
        Assert.Equal("BRUNO DO POSTO, você tem 1 comunicação pendente.", lGrade.CaptionText)
        ' Entering the list marks what the user has seen, once.
        lGrade.Focus()
        Application.DoEvents()
        Dim lOcorrencia As New ComunicaDLL.cMovimentoOcorrencia
        Assert.True(lOcorrencia.ExisteCodigo(100, 785))
        Assert.False(lOcorrencia.ExisteCodigo(100, 787))
        ' A double click on the row shows it in full.
        CliqueDuplo(lGrade)
        Assert.Equal("ANA DA MATRIZ|Preco novo|Diesel a 6,19 amanha.|Alta|Por E-Mail e por SMS|1",
                     String.Join("|", Telas.Controle(lTela, "lblRemetente").Text, Telas.Controle(lTela, "lblAssunto").Text, Telas.Controle(lTela, "txtMensagem").Text,
                                 Telas.Controle(lTela, "lblPrioridade").Text, Telas.Controle(lTela, "lblAcompanhamento").Text, CType(Telas.Controle(lTela, "TabControl1"), TabControl).SelectedIndex))
        Assert.Equal(Color.Red, Telas.Controle(lTela, "lblPrioridade").ForeColor)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DadosDoPeriodoExportadosParaEnvio()
        Dim lOntem As Date = Today.AddDays(-1)
        sgp_variaveis_globais.gEmpresa = 86
        Assert.True(New CadastroDLL.cMovimentoFaltaCaixa With {.Empresa = 86, .CodigoFuncionario = 3, .Data = lOntem, .Periodo = 1, .TipoMovimento = "F", .Ordem = 1, .Valor = 12.5D, .Observacao = "FALTA 86"}.Incluir())
        Dim lTela As Form = Telas.Abre(Of EnviaDadosEmail)()
        ' Yesterday's cash shortages only.
        Telas.Clica(lTela, "btnDescmarcaTudo")
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgDados"), DataGrid)
        Dim lLinha As Integer = CType(lGrade.DataSource, DataSet).Tables(0).Rows.IndexOf(CType(lGrade.DataSource, DataSet).Tables(0).Select("NomeTabela = 'Movimento_Falta_Caixa'")(0))
        lGrade(lLinha, 0) = True
        ' What Ok exports before it packs the files with WinRar and mails them, which are not here.
        Executa(lTela, "ProcessamentoEnvio")
        lTela.Close()
        Dim lArquivo As String = "Movimento_Falta_Caixa_86_" & Format(lOntem, "dd_MM_yyyy") & "_a_" & Format(lOntem, "dd_MM_yyyy")
        Dim lDados As New DataSet
        lDados.ReadXmlSchema(lArquivo & ".XSD")
        lDados.ReadXml(lArquivo & ".XML")
        Assert.Equal({"86|3|F|12,5|FALTA 86"}, lDados.Tables("Movimento_Falta_Caixa").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r("Empresa"), r("Codigo do Funcionario"), r("Tipo de Movimento"), r("Valor"), r("Observacao"))).ToArray())
        Assert.Empty(IO.Directory.GetFiles(".", "Movimento_Bomba_*"))
        For Each lExtensao As String In {".XML", ".XSD"}
            IO.File.Delete(lArquivo & lExtensao)
        Next
    End Sub

    <Fact>
    Public Sub EmailDeDadosRecebidoGravaOAnexoEFicaProcessado()
        ' Data mail fetched before, with its file, not processed yet.
        Ambiente.Executa("INSERT INTO EmailRecebido (Identificador, Assunto, [Email Processado]) VALUES ('telas-86', 'Envio de Dados do SGP (Sistema Gerenciador de Posto)', 0)")
        Ambiente.Executa("INSERT INTO ArquivoTemporario VALUES ('telas-86', X'52617221', '4', 'c:\Dados_SGP.Rar')")
        Dim lTela As Form = Nothing
        InicioTests.ComCorreio(Sub()
                                   lTela = Telas.Abre(Of RecebeDadosEmail)()
                                   Telas.Clica(lTela, "btnRecebeEmail")
                               End Sub)
        ' The file written where the program keeps it, unpacked by WinRar and deleted.
        Assert.False(IO.File.Exists("C:\Bradeza.Net\Dados_SGP.Rar"))
        Assert.Contains("Recebimento de Email: Não tem email novo a receber!", Telas.Mensagens)
        Telas.Digita(lTela, "txtDataInicial", "14/12/2026")
        Telas.Digita(lTela, "txtDataFinal", "14/12/2026")
        Telas.Clica(lTela, "btnProcessaEmail")
        lTela.Close()
        Assert.True(CBool(Ambiente.Consulta("SELECT [Email Processado] FROM EmailRecebido WHERE Identificador = 'telas-86'").Rows(0)(0)), String.Join(vbLf, Telas.Mensagens))
    End Sub

    <Fact>
    Public Sub DadosDoLmcExportadosDasTabelasDoLmc()
        sgp_variaveis_globais.gEmpresa = 86
        Ambiente.Executa("INSERT INTO MedicaoCombustivelLMC VALUES (86, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', 1, 'G ', 1234.5)")
        Dim lTela As Form = Telas.Abre(Of EnviaDadosEmail)()
        ' The LMC's data, chosen after the screen opened: today's measurement of the LMC book.
        CType(Telas.Controle(lTela, "rbtDadosLMC"), RadioButton).Checked = True
        Telas.Clica(lTela, "btnDescmarcaTudo")
        Dim lLinhas As DataTable = CType(CType(Telas.Controle(lTela, "dtgDados"), DataGrid).DataSource, DataSet).Tables(0)
        lLinhas.Select("NomeTabela = 'MedicaoCombustivelLMC'")(0)("Envia") = True
        Executa(lTela, "ProcessamentoEnvio")
        lTela.Close()
        Dim lArquivo As String = "MedicaoCombustivelLMC_86_" & Format(Today, "dd_MM_yyyy") & "_a_" & Format(Today, "dd_MM_yyyy")
        Dim lDados As New DataSet
        lDados.ReadXmlSchema(lArquivo & ".XSD")
        lDados.ReadXml(lArquivo & ".XML")
        Assert.Equal({"86|1|1234,5"}, lDados.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r("Empresa"), r("Numero do Tanque"), CDec(r("Quantidade")))).ToArray())
        For Each lExtensao As String In {".XML", ".XSD"}
            IO.File.Delete(lArquivo & lExtensao)
        Next
    End Sub

End Class
