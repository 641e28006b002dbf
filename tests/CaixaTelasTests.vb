''' <summary>The cash desk's screens, each through its own code: registrations (movement types, cash
''' composition, cash integration), the till and its entry screens (sundry entries, expenses, freight
''' letters, vouchers received), finance's receipt of shifts and advance credits, the settlement of
''' shortages, the shift search and the cash reports.</summary>
Public Class CaixaTelasTests

    ''' <summary>
    ''' Each test builds a new instance. The shared run folder is prepared only once, and every
    ''' later call returns at once.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>Opens a screen as the start does, after its Load has read Sgp.ini (ChamaDrive) and
    ''' set SQL Server and the connection, for company 7 and user 1 of the highest access level.</summary>
    Private Shared Function Abre(Of T As Form)(Optional ByVal pEmpresa As Short = 7) As T
        ' Company 7 is the default. Tests that must not see rows other tests leave there pass
        ' their own company (1, 703, 971, 9501, 9502, 533).
        Return Telas.Inicia(Of T)(pEmpresa)
    End Function

    <Fact>
    Public Sub CadastroTipoMovimentoCaixaGravaTipo()
        Dim lTela As Form = Abre(Of CadastroTipoMovimentoCaixa)()
        Telas.Clica(lTela, "btnNovo")
        ' 701 is a code no other test of this class uses for a movement type.
        Telas.Digita(lTela, "txtCodigo", "701")
        Telas.Digita(lTela, "txtNome", "TURNO DE TESTE")
        Telas.Clica(lTela, "btnOk")
        Dim lTipo As New CadastroDLL.cTipoMovimentoCaixa
        ' The screen's messages are the assertion text, so a refused save shows why it failed.
        Assert.True(lTipo.LocalizarCodigo(CShort(701)), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("TURNO DE TESTE", lTipo.Nome)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroComposicaoCaixaGravaComposicao()
        Dim lTela As Form = Abre(Of cadastro_composicao_caixa)()
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txt_codigo", "701")
        Telas.Digita(lTela, "txt_nome", "MOEDAS DE TESTE")
        Telas.Digita(lTela, "txt_ordem", "71")
        Telas.Digita(lTela, "txt_configuracao", "M")
        Telas.Clica(lTela, "cmd_ok")
        Dim lComposicao As New CadastroDLL.cComposicaoCaixa
        Assert.True(lComposicao.LocalizarCodigo(CShort(701)), String.Join(vbLf, Telas.Mensagens))
        ' The composition is stored as active even though nothing sets it. The flag reads True.
        Assert.Equal("MOEDAS DE TESTE|71|M|True", lComposicao.Nome & "|" & lComposicao.Ordem & "|" & lComposicao.Configuracao & "|" & lComposicao.Ativo)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroIntegracaoCaixaGravaIntegracao()
        ' The accounts and history are created through the data layer before the screen opens, so
        ' the lookups the screen runs when its boxes are left can find them.
        Call New CadastroDLL.cPlanoConta With {.Empresa = 1, .Codigo = "711010701", .Nome = "CAIXA TESTE 701", .TipoConta = "A"}.Incluir()
        Call New CadastroDLL.cPlanoConta With {.Empresa = 1, .Codigo = "711010702", .Nome = "DESPESA TESTE 702", .TipoConta = "A"}.Incluir()
        Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 701, .Nome = "HISTORICO TESTE 701"}.Incluir()
        Dim lTela As Form = Abre(Of CadastroIntegracaoCaixa)(1)
        ' Any yes/no question the screen asks during the steps below is answered No.
        Telas.Resposta = DialogResult.No
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txtNomeIntegracao", "INTEGRACAO 701")
        ' The accounts and the history typed in their boxes.
        Sai(lTela, "txtContaDebito", "711010702")
        Sai(lTela, "txtContaCredito", "711010701")
        Sai(lTela, "txtHistoricoPadrao", "701")
        Telas.Clica(lTela, "cmd_ok")
        Dim lIntegracao As New CadastroDLL.cIntegracaoCaixa
        ' The integration is found by company and name, the name typed on the screen.
        Assert.True(lIntegracao.LocalizarNome(CShort(1), "INTEGRACAO 701"), String.Join(vbLf, Telas.Mensagens))
        ' Debit, credit and history come back as typed: the boxes' leave handlers accepted each
        ' code.
        Assert.Equal("711010702|711010701|701", lIntegracao.ContaDebito & "|" & lIntegracao.ContaCredito & "|" & lIntegracao.HistoricoPadrao)
        lTela.Close()
    End Sub

    ''' <summary>Types pTexto into the box and leaves it, as Tab does.</summary>
    Private Shared Sub Sai(ByVal pTela As Form, ByVal pNome As String, ByVal pTexto As String)
        ' The control is found by name, so renaming it on the screen breaks this helper.
        Dim lControle As Control = Telas.Controle(pTela, pNome)
        ' Focus first, then DoEvents, so the control's Enter handling has run before the text
        ' changes.
        lControle.Focus()
        Application.DoEvents()
        lControle.Text = pTexto
        ' Forward, tab stops only, nested controls, wrap. This moves focus as Tab does and fires
        ' the box's Leave and Validating handlers, where the screens look up the typed code.
        pTela.SelectNextControl(lControle, True, True, True, True)
        Application.DoEvents()
    End Sub

    ''' <summary>A standard cash entry of company 7 and the cash integration of its name.</summary>
    Private Shared Sub Lancamento(ByVal pCodigo As Short, ByVal pNome As String, Optional ByVal pDocumento As Boolean = False)
        ' The document flag is passed through. Only the first till test sets it, because it types
        ' a document number.
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = 7, .Codigo = pCodigo, .Nome = pNome, .InformaNumeroDocumento = pDocumento}.Incluir()
        ' The credit account is "311010" joined to the code: 701 gives "311010701" and 21 gives
        ' "31101021". The assertions on till entries compare against these strings.
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 7, .NomeIntegracao = pNome, .ContaDebito = "111010001", .ContaCredito = "311010" & pCodigo, .HistoricoPadrao = 5}.Incluir()
    End Sub

    ''' <summary>The company works 4 periods on 2 islands.</summary>
    Private Shared Sub Configura(Optional ByVal pEmpresa As Short = 7)
        ' Inserts only when the company has no settings yet. Several tests call this on the same
        ' database, and a second insert would fail.
        If Not New CadastroDLL.cConfiguracao().LocalizarCodigo(pEmpresa) Then
            Call New CadastroDLL.cConfiguracao With {.Empresa = pEmpresa, .QuantidadePeriodos = 4, .QuantidadeIlha = 2}.Incluir()
        End If
    End Sub

    <Fact>
    Public Sub CaixaPistaDiversoLancaNoCaixaQueOChamou()
        Lancamento(701, "DIVERSO 701", True)
        ' As the till asks: add an entry of code 701 to period 2, movement type 2, island 1.
        sgp_variaveis_globais.gString = "CaixaPista|@|Incluir|@|05/01/2031|@|2|@|2|@|1|@|701|@|3|@|"
        ' The screen reads gString while it loads. That is why gString is set before Abre.
        Dim lTela As Form = Abre(Of MovimentoCaixaPistaDiverso)()
        Telas.Digita(lTela, "txtValor", "12,50")
        Telas.Digita(lTela, "txtDocumento", "NF-1")
        Telas.Clica(lTela, "btnOk")
        ' The screen closes itself after a save it accepts. A form still open means it refused,
        ' and the messages say why.
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        Dim lMovimento As New CadastroDLL.cMovimentoCaixaPista
        ' LocalizarUltimo loads the company's latest till entry of that day, which is the one just
        ' saved.
        Assert.True(lMovimento.LocalizarUltimo(CShort(7), #1/5/2031#))
        ' Period 2, island 1, type 2, user 3 and code 701 come from gString. The accounts come
        ' from the integration Lancamento created. DadosInterno tags the entry with the screen
        ' that made it.
        Assert.Equal("12,50|NF-1|111010001|311010701|2|1|2|3|701|CX.PISTA DIV.|@|", String.Join("|", lMovimento.Valor.ToString("0.00"), lMovimento.NumeroDocumento, lMovimento.NumeroContaDebito, lMovimento.NumeroContaCredito,
                                                                                                lMovimento.Periodo, lMovimento.NumeroIlha, lMovimento.TipoMovimento, lMovimento.CodigoUsuario, lMovimento.CodigoLancamentoPadrao, lMovimento.DadosInterno))
        ' The typing date is the day the test runs, not the movement's date taken from gString.
        Assert.Equal(Today, lMovimento.DataDigitacao)
    End Sub

    <Fact>
    Public Sub CaixaPistaDiversoTrocoParaProximoCaixaLancaORecebidoNoOutro()
        Configura()
        Lancamento(21, "TROCO PARA PROXIMO CAIXA")
        ' Same layout as the request above: date, period 3, type 2, island 1, standard entry 21,
        ' user 1.
        sgp_variaveis_globais.gString = "CaixaPista|@|Incluir|@|06/01/2031|@|3|@|2|@|1|@|21|@|1|@|"
        Dim lTela As Form = Abre(Of MovimentoCaixaPistaDiverso)()
        Telas.Digita(lTela, "txtValor", "50,00")
        ' The next till must come later: period 3 of the same day is refused, period 1 of the next day taken.
        Telas.Digita(lTela, "txtParaData", "06/01/2031")
        ' With the 4 periods Configura sets, index 2 is period 3. That equals the till's own
        ' period, so the screen must refuse it.
        CType(Telas.Controle(lTela, "cboParaPeriodo"), ComboBox).SelectedIndex = 2
        Telas.Clica(lTela, "btnOk")
        ' Only the last message is checked, so earlier messages of the same screen do not matter.
        Assert.True(Telas.Mensagens.Last = "Dados Incompleto!: Na data 06/01/2031, o período selecionado deve ser maior que 3.", String.Join(vbLf, Telas.Mensagens))
        Telas.Digita(lTela, "txtParaData", "07/01/2031")
        ' Index 0 is period 1. On the following day any period is later than this till's.
        CType(Telas.Controle(lTela, "cboParaPeriodo"), ComboBox).SelectedIndex = 0
        Telas.Clica(lTela, "btnOk")
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        Dim lTroco As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lTroco.LocalizarUltimo(CShort(7), #1/6/2031#))
        Dim lRecebido As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lRecebido.LocalizarUltimo(CShort(7), #1/7/2031#))
        ' Each side's complement names the other side's date, period and movement number padded to
        ' four digits. For example, movement 12 shows as "0012".
        Assert.Equal("P/ 07/01/2031 P:1 N.MOV:" & lRecebido.NumeroMovimento.ToString("0000"), lTroco.Complemento)
        Assert.Equal("DE 06/01/2031 P:3 N.MOV:" & lTroco.NumeroMovimento.ToString("0000"), lRecebido.Complemento)
        ' The receiving till books the other side: code 22, accounts swapped.
        Assert.Equal("22|1|31101021|111010001|50,00", String.Join("|", lRecebido.CodigoLancamentoPadrao, lRecebido.Periodo, lRecebido.NumeroContaDebito, lRecebido.NumeroContaCredito, lRecebido.Valor.ToString("0.00")))
    End Sub

    <Fact>
    Public Sub BaixaFaltaCaixaBaixaOsValesMarcadosEEstorna()
        Call New CadastroDLL.cFuncionario With {.Empresa = 7, .Codigo = 701, .Nome = "FRENTISTA 701"}.Incluir()
        ' Two shortages (F of 10 and V of 4,5) fall inside the filter's dates. The third is dated
        ' after the final date, so the filter leaves it out.
        For Each lVale As String() In {New String() {"02/02/2031", "F", "10"}, New String() {"03/02/2031", "V", "4,5"}, New String() {"20/02/2031", "F", "7"}}
            Call New CadastroDLL.cMovimentoFaltaCaixa With {.Empresa = 7, .CodigoFuncionario = 701, .Data = CDate(lVale(0)), .Periodo = 1, .TipoMovimento = lVale(1), .Ordem = 1, .Valor = CDec(lVale(2)), .Observacao = "VALE " & lVale(0)}.Incluir()
        Next
        Dim lTela As Form = Ativa(Abre(Of MovimentoBaixaFaltaCaixa)())
        Telas.Clica(lTela, "btnNovo")
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedValue = CShort(701)
        Telas.Digita(lTela, "txtDataInicial", "01/02/2031")
        Telas.Digita(lTela, "txtDataFinal", "10/02/2031")
        Telas.Digita(lTela, "txtDataRecebimento", "15/02/2031")
        Telas.Clica(lTela, "btnFiltro")
        ' A click on the first row's date, Marca Tudo, a click on the second row: the marked ones are added up.
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgDados"), DataGrid)
        lGrade.CurrentCell = New DataGridCell(0, 1)
        Telas.Clica(lTela, "btnMarcaTudo")
        lGrade.CurrentCell = New DataGridCell(1, 1)
        ' Two rows are marked: 10 + 4,5 = 14,50. The shortage outside the date range is not
        ' listed, so it is not counted.
        Assert.Equal("2|14,50", Telas.Controle(lTela, "lblTotalQtd").Text & "|" & Telas.Controle(lTela, "lblValorTotal").Text)
        Telas.Clica(lTela, "btnOk")
        Assert.Equal("Operação Concluída!: Baixa de vale de funcionário concluída com sucesso!", Telas.Mensagens.Last)
        Dim lBaixas As DataTable = Ambiente.Consulta("SELECT Data, Valor, [Data da Baixa] FROM BaixaFaltaCaixa WHERE Empresa = 7 AND [Codigo do Funcionario] = 701 ORDER BY Data")
        ' One settlement row is stored for each marked shortage.
        Assert.Equal(2, lBaixas.Rows.Count)
        ' The second settlement carries the receipt date typed above as its settlement date.
        Assert.Equal(#2/15/2031#, lBaixas.Rows(1)("Data da Baixa"))
        ' The two settled shortages leave the open table. Only the one outside the range is still
        ' there.
        Assert.Equal(1, Ambiente.Consulta("SELECT * FROM Movimento_Falta_Caixa WHERE Empresa = 7 AND [Codigo do Funcionario] = 701").Rows.Count)
        ' Estorna gives the settlement of that day back to the open shortages.
        Telas.Clica(lTela, "btnUltimo")
        Telas.Clica(lTela, "btnExcluir")
        Assert.Equal(0, Ambiente.Consulta("SELECT * FROM BaixaFaltaCaixa WHERE Empresa = 7 AND [Codigo do Funcionario] = 701").Rows.Count)
        ' Reversal puts both settled shortages back, which makes three open again.
        Assert.Equal(3, Ambiente.Consulta("SELECT * FROM Movimento_Falta_Caixa WHERE Empresa = 7 AND [Codigo do Funcionario] = 701").Rows.Count)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DespesaLancaNoCaixaEBaixaAPagar()
        Configura()
        Call New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 2, .Nome = "PISTA"}.Incluir()
        Call New CadastroDLL.cContas With {.Codigo = 702, .Nome = "LANCHES 702"}.Incluir()
        ' Supplier 702 has its own ledger account. Supplier 703 shares account code 702 but has no
        ' ledger account, and it comes first in the supplier list.
        Call New CadastroDLL.cFornecedor With {.Empresa = 7, .Codigo = 702, .Nome = "PADARIA 702", .CodigoConta = 702, .ContaContabil = "411010702"}.Incluir()
        Call New CadastroDLL.cFornecedor With {.Empresa = 7, .Codigo = 703, .Nome = "ACOUGUE 703", .CodigoConta = 702}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 7, .NomeIntegracao = "DESPESA CAIXA", .ContaDebito = "411010001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        Dim lTela As Form = Ativa(Abre(Of MovimentoDespesa)())
        Telas.Clica(lTela, "btnNovo")
        ' The registration number the screen proposes on Novo. It is the key for every lookup
        ' below and appears in the till entry's DadosInterno.
        Dim lRegistro As String = Telas.Controle(lTela, "txt_registro").Text
        Telas.Digita(lTela, "txtData", "08/01/2031")
        ' Index 1 is period 2, and for the island combo index 1 is island 2. Together they give
        ' the "2|2" asserted below.
        CType(Telas.Controle(lTela, "cbo_periodo"), ComboBox).SelectedIndex = 1
        CType(Telas.Controle(lTela, "cboIlha"), ComboBox).SelectedIndex = 1
        CType(Telas.Controle(lTela, "cboTipoMovimento"), ComboBox).SelectedValue = 2S
        CType(Telas.Controle(lTela, "cboFornecedor"), ComboBox).SelectedValue = 702
        CType(Telas.Controle(lTela, "cbo_conta"), ComboBox).SelectedValue = 702S
        Telas.Digita(lTela, "txt_valor", "35,00")
        Telas.Digita(lTela, "txt_numero_documento", "CF-702")
        Telas.Digita(lTela, "txt_complemento", "Lanche")
        Telas.Clica(lTela, "btnOk")
        Dim lDespesa As New CadastroDLL.cMovimentoDespesaCaixa
        Assert.True(lDespesa.LocalizarCodigo(CShort(7), CInt(lRegistro)), String.Join(vbLf, Telas.Mensagens))
        ' The expense keeps the supplier's ledger account, 411010702, not the integration's debit
        ' 411010001.
        Assert.Equal("2|2|702|702|35,00|CF-702|Lanche|411010702", String.Join("|", lDespesa.Periodo, lDespesa.NumeroIlha, lDespesa.CodigoFornecedor, lDespesa.CodigoConta, lDespesa.Valor.ToString("0.00"), lDespesa.NumeroDocumento, lDespesa.Complemento, lDespesa.NumeroContaContabil))
        ' Posted in the till as DESPESA CAIXA, with the supplier's account as the debit, and paid.
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(7), #1/8/2031#, lDespesa.NumeroMovimentoCaixaCredito))
        ' The complement is the typed text, then " TM:" with the movement type and " P:" with the
        ' period.
        Assert.Equal("35,00|411010702|111010001|Lanche TM:2 P:2|DESPC|@|" & lRegistro & "|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaDebito, lCaixa.NumeroContaCredito, lCaixa.Complemento, lCaixa.DadosInterno))
        Dim lPago As New CadastroDLL.cBaixaPagar
        Assert.True(lPago.LocalizarCodigo(CShort(7), CInt(lRegistro)))
        ' The expense is also recorded as paid to the supplier, for its amount, on the movement's
        ' date.
        Assert.Equal("PADARIA 702|35,00|08/01/2031", String.Join("|", lPago.NomeFornecedor, lPago.ValorPagamento.ToString("0.00"), lPago.DataPagamento.ToString("dd/MM/yyyy")))
        ' A change posts the till entry anew and keeps the supplier (another one comes first in the list).
        Telas.Clica(lTela, "btnUltimo")
        Telas.Clica(lTela, "btnAlterar")
        Telas.Digita(lTela, "txt_valor", "40,00")
        Telas.Clica(lTela, "btnOk")
        Assert.True(lDespesa.LocalizarCodigo(CShort(7), CInt(lRegistro)), String.Join(vbLf, Telas.Mensagens))
        ' Exactly one till row carries this expense's tag. The change replaced the till entry
        ' instead of adding a second one.
        Assert.Equal(1, Ambiente.Consulta("SELECT * FROM MovimentoCaixaPista WHERE Empresa = 7 AND [Dados Interno] = 'DESPC|@|" & lRegistro & "|@|'").Rows.Count)
        Assert.True(lCaixa.LocalizarCodigo(CShort(7), #1/8/2031#, lDespesa.NumeroMovimentoCaixaCredito))
        Assert.True(lPago.LocalizarCodigo(CShort(7), CInt(lRegistro)))
        ' The expense, the till entry and the payment all show 40,00, and the supplier is still
        ' 702 even though 703 comes first in the list.
        Assert.Equal("40,00|40,00|40,00|702", String.Join("|", lDespesa.Valor.ToString("0.00"), lCaixa.Valor.ToString("0.00"), lPago.ValorPagamento.ToString("0.00"), lDespesa.CodigoFornecedor))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub RecebimentoCaixaLancaOCaixaFechadoNoFinanceiro()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 703, .Nome = "RECEBIMENTO DE CAIXA 703", .ContaDebito = "111020001", .ContaCredito = "111010001", .HistoricoPadrao = 7}.Incluir()
        ' The shift already has a closing date, which makes it a closed till for finance to
        ' receive.
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 7, .DataAbertura = #1/10/2031#, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 703, .TipoMovimento = 2, .DataFechamento = #1/10/2031#}.Incluir()
        ' The shift's cash (entries 8 and 9) and an expense paid from it.
        For Each lValor As Decimal In {100D, 50D}
            Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 7, .Data = #1/10/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .CodigoLancamentoPadrao = CShort(If(lValor = 100D, 8, 9)), .Valor = lValor}.Incluir()
        Next
        Call New CadastroDLL.cMovimentoDespesaCaixa With {.Empresa = 7, .Registro = 703, .DataMovimento = #1/10/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .Valor = 20D, .NumeroDocumento = "D703", .Complemento = "GELO"}.Incluir()
        ' As the financial screen asks, for entry 703.
        sgp_variaveis_globais.gString = "Financeiro|@|Incluir|@|10/01/2031|@|1|@|2|@|1|@|1|@|703|@|0|@|"
        ' Sets the bearer the financial screen passes along to 0, beside the request in gString.
        sgp_variaveis_globais.gPortadorFinanceiro = 0
        Dim lTela As Form = Abre(Of RecebimentoCaixa)()
        Telas.Clica(lTela, "btnOk")
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        Assert.Contains("Processamento Concluído!: Foi recebido 1 caixa(s).", Telas.Mensagens)
        Dim lFinanceiro As DataTable = Ambiente.Consulta("SELECT Valor, [Numero da Conta Debito], [Numero da Conta Credito], Complemento, [Dados Interno] FROM MovimentoFinanceiro WHERE Empresa = 7 AND Data = '10/01/2031' ORDER BY [Numero do Movimento]")
        Assert.Equal(2, lFinanceiro.Rows.Count)
        ' 150,00 = 100 + 50, the two cash entries of the shift. Debit and credit come from
        ' financial entry 703. The complement and the tag name the type, island and period, and
        ' the tag adds the entry code.
        Assert.Equal("150,00|111020001|111010001|TM: 2 ILHA: 1 PERIODO: 1|TRANSF.CAIXA|@|2|@|1|@|1|@|703|@|", CDec(lFinanceiro.Rows(0)(0)).ToString("0.00") & "|" & String.Join("|", lFinanceiro.Rows(0).ItemArray.Skip(1)))
        ' The 20,00 expense paid from the shift becomes a second financial row, and its complement
        ' is kept.
        Assert.Equal("20,00|GELO", CDec(lFinanceiro.Rows(1)(0)).ToString("0.00") & "|" & lFinanceiro.Rows(1)("Complemento"))
        ' The shift row records that finance received it.
        Assert.True(CBool(Ambiente.Consulta("SELECT [Recebido Pelo Financeiro] FROM AberturaCaixa WHERE Empresa = 7 AND [Codigo do Funcionario] = 703").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub CreditoAntecipadoRecebidoBaixaOValeNoCaixa()
        ' Company 971: FinanceiroTests walks the vouchers of every company below its own.
        Configura(971)
        Call New CadastroDLL.cTipoMovimento With {.Codigo = 1, .Nome = "NORMAL"}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 971, .NomeIntegracao = "VALE ABASTECIMENTO-RECEBIDO", .ContaDebito = "112010001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        ' A voucher of 80,00 for customer 704 with document 704, issued the day before it is
        ' received.
        Call New CadastroDLL.cMovimentoDocumentoEmissao With {.Empresa = 971, .Data = #1/12/2031#, .CodigoCliente = 704, .NumeroDocumento = 704, .Valor = 80D}.Incluir()
        ' As the till asks: a voucher received in period 2 of island 1.
        sgp_variaveis_globais.gString = "CaixaPista|@|Incluir|@|13/01/2031|@|2|@|2|@|1|@|1|@|24|@|"
        Dim lTela As Form = Abre(Of MovimentoCreditoAntecipadoRecebido)(971)
        ' Leaving the number box looks up the voucher and fills in its value, as asserted next.
        Sai(lTela, "txtNumero", "704")
        Assert.Equal("80,00", Telas.Controle(lTela, "txtValor").Text)
        Telas.Clica(lTela, "cmd_ok")
        Dim lVale As New CadastroDLL.cMovimentoDocumentoEmissao
        Assert.True(lVale.LocalizarCodigo(971S, #1/12/2031#, 704, 704))
        ' The voucher now carries its receipt: the till's day, the amount, period 2 and movement
        ' type 1.
        Assert.True("13/01/2031|80,00|2|1" = String.Join("|", lVale.DataRecebimento.ToString("dd/MM/yyyy"), lVale.ValorRecebimento.ToString("0.00"), lVale.PeriodoRecebimento, lVale.TipoMovimentoRecebimento), String.Join(vbLf, Telas.Mensagens))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(971S, #1/13/2031#, lVale.NumeroMovimentoCaixa))
        ' The debit comes from the integration. Code 24 is the last field of gString. The tag
        ' names the voucher's issue date, customer and document.
        Assert.Equal("80,00|112010001|24|CREAR|@|12/01/2031|@|704|@|704|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaDebito, lCaixa.CodigoLancamentoPadrao, lCaixa.DadosInterno))
        ' The same voucher cannot be received twice.
        Sai(lTela, "txtNumero", "704")
        Assert.Equal("Duplicidade de Registro!: Credito Antecipado Recebido já lançado!", Telas.Mensagens.Last)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CreditoAntecipadoRecebidoAlteradoForaDoCaixaTrocaOLancamentoDoCaixa()
        Configura(9501)
        Call New CadastroDLL.cTipoMovimento With {.Codigo = 1, .Nome = "NORMAL"}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 9501, .NomeIntegracao = "VALE ABASTECIMENTO-RECEBIDO", .ContaDebito = "112010001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        ' The till entry the received voucher points at through its movement number 1.
        Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 9501, .Data = #1/13/2031#, .Valor = 80D, .Periodo = 2, .NumeroIlha = 1, .DadosInterno = "CREAR|@|12/01/2031|@|9501|@|9501|@|"}.Incluir()
        Call New CadastroDLL.cMovimentoDocumentoEmissao With {.Empresa = 9501, .Data = #1/12/2031#, .CodigoCliente = 9501, .NumeroDocumento = 9501, .Valor = 80D,
                                                               .DataRecebimento = #1/13/2031#, .ValorRecebimento = 80D, .PeriodoRecebimento = 2, .TipoMovimentoRecebimento = 1, .NumeroMovimentoCaixa = 1}.Incluir()
        ' Opened from the menu: the received voucher is altered and saved as it is, its till entry replaced.
        Dim lTela As Form = Abre(Of MovimentoCreditoAntecipadoRecebido)(9501)
        Telas.Clica(lTela, "cmd_alterar")
        Telas.Foca(lTela, "cmd_ok")
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        ' Still a single till row for the company after the save, so the entry was replaced and
        ' not added.
        Assert.Equal(1, Ambiente.Consulta("SELECT * FROM MovimentoCaixaPista WHERE Empresa = 9501").Rows.Count)
        Assert.Empty(Telas.Mensagens)
    End Sub

    <Fact>
    Public Sub RecebimentoCreditoAntecipadoLancaEFracionaEmVales()
        ' Company 971, as for the received voucher.
        Call New CadastroDLL.cCliente With {.Codigo = 705, .RazaoSocial = "TRANSPORTADORA 705"}.Incluir()
        Call New CadastroDLL.cCliente With {.Codigo = 706, .RazaoSocial = "SUPERMERCADO 706"}.Incluir()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 705, .Nome = "CREDITO ANTECIPADO 705", .ContaDebito = "111020001", .ContaCredito = "211010705", .HistoricoPadrao = 7}.Incluir()
        ' As the financial screen asks, for entry 705.
        sgp_variaveis_globais.gString = "Financeiro|@|Incluir|@|14/01/2031|@|1|@|4|@|1|@|1|@|705|@|0|@|"
        Dim lTela As Form = Abre(Of MovimentoRecebimentoCreditoAntecipado)(971)
        ' Leaving the customer box loads customer 705, whose name later becomes the financial
        ' complement.
        Sai(lTela, "txtCliente", "705")
        Telas.Digita(lTela, "txtNumero", "705")
        Telas.Digita(lTela, "txtValor", "300,00")
        ' Product and quantity indexing are zero, so the credit is a plain money value.
        Telas.Digita(lTela, "txtProduto", "0")
        Telas.Digita(lTela, "txtIndexarQuantidade", "0")
        ' Split into three vouchers of 100,00, numbered 70501 to 70503.
        Telas.Digita(lTela, "txtFracionarNotas", "3")
        Telas.Digita(lTela, "txtFracionarQuantidadeValor", "100,00")
        Telas.Digita(lTela, "txtDocumentoInicial", "70501")
        Telas.Digita(lTela, "txtDocumentoFinal", "70503")
        Telas.Clica(lTela, "cmd_ok")
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        Dim lCredito As New CadastroDLL.cMovimentoCreditoAntecipado
        Assert.True(lCredito.LocalizarCodigo(971S, #1/14/2031#, 705, 705))
        Assert.Equal("300,00|3|70501|70503", String.Join("|", lCredito.Valor.ToString("0.00"), lCredito.QuantidadeDocumentoFracionado, lCredito.NumeroInicialDocumentoFracionado, lCredito.NumeroFinalDocumentoFracionado))
        ' Three vouchers of 100 each were issued for customer 705, and each names document 705 as
        ' its origin.
        Assert.Equal(3, Ambiente.Consulta("SELECT * FROM MovimentoDocumentoEmissao WHERE Empresa = 971 AND [Codigo do Cliente] = 705 AND [Numero do Documento de Origem] = 705 AND Valor = 100").Rows.Count)
        Dim lFinanceiro As DataTable = Ambiente.Consulta("SELECT Valor, [Numero da Conta Credito], Complemento FROM MovimentoFinanceiro WHERE Empresa = 971 AND [Dados Interno] = 'RECCREDANT|@|705|@|'")
        ' The credit account comes from financial entry 705, and the complement is the customer's
        ' name. The tag is RECCREDANT followed by the document number.
        Assert.Equal("300,00|211010705|TRANSPORTADORA 705", CDec(lFinanceiro.Rows(0)(0)).ToString("0.00") & "|" & lFinanceiro.Rows(0)(1) & "|" & lFinanceiro.Rows(0)(2))
    End Sub

    <Fact>
    Public Sub RecebimentoCreditoAntecipadoRepetidoNaoLancaNoFinanceiro()
        Call New CadastroDLL.cCliente With {.Codigo = 9502, .RazaoSocial = "CLIENTE 9502"}.Incluir()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 9502, .Nome = "CREDITO ANTECIPADO 9502", .ContaDebito = "111020001", .ContaCredito = "211019502", .HistoricoPadrao = 7}.Incluir()
        ' The credit already exists, so the screen's insert of the same key fails.
        Call New CadastroDLL.cMovimentoCreditoAntecipado With {.Empresa = 9502, .Data = #1/14/2031#, .CodigoCliente = 9502, .NumeroDocumento = 9502, .Valor = 300D}.Incluir()
        ' The same credit keyed again from the financial screen: refused, and nothing goes to the financial.
        sgp_variaveis_globais.gString = "Financeiro|@|Incluir|@|14/01/2031|@|1|@|4|@|1|@|1|@|9502|@|0|@|"
        Dim lTela As Form = Abre(Of MovimentoRecebimentoCreditoAntecipado)(9502)
        Sai(lTela, "txtCliente", "9502")
        Telas.Digita(lTela, "txtNumero", "9502")
        Telas.Digita(lTela, "txtValor", "300,00")
        For Each lCampo As String In {"txtProduto", "txtIndexarQuantidade", "txtFracionarNotas", "txtFracionarQuantidadeValor", "txtDocumentoInicial", "txtDocumentoFinal"}
            ' Zero in every split box, so no vouchers are split off.
            Telas.Digita(lTela, lCampo, "0")
        Next
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        Assert.Contains("Erro de Verificação!: Não foi possível incluir este registro!", Telas.Mensagens)
        ' The refused insert leaves the company with no financial rows at all.
        Assert.Equal(0, Ambiente.Consulta("SELECT * FROM MovimentoFinanceiro WHERE Empresa = 9502").Rows.Count)
    End Sub

    <Fact>
    Public Sub CartaFreteLancaACartaNoCaixa()
        Call New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 2, .Nome = "PISTA"}.Incluir()
        Call New CadastroDLL.cCliente With {.Codigo = 707, .RazaoSocial = "FRETES 707"}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 7, .NomeIntegracao = "CARTA FRETE", .ContaDebito = "112030001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        ' As the till asks: a freight letter of period 2, movement type 2, entry 25, user 1.
        sgp_variaveis_globais.gString = "CaixaPista|@|Incluir|@|15/01/2031|@|2|@|2|@|1|@|25|@|1|@|"
        Dim lTela As Form = Ativa(Abre(Of MovimentoCartaFrete)())
        Dim lNumero As String = Telas.Controle(lTela, "txtNumero").Text
        Sai(lTela, "txtCodigoCliente", "707")
        Telas.Digita(lTela, "txtNomeProprietario", "JOSE 707")
        Telas.Digita(lTela, "txtVeiculo", "ABC7070")
        Telas.Digita(lTela, "txtValorCarta", "500,00")
        Telas.Digita(lTela, "txtValorAbastecimento", "300,00")
        ' The change must make up the letter's value.
        Telas.Digita(lTela, "txtValorTrocoPista", "150,00")
        Telas.Clica(lTela, "btnOk")
        Assert.Equal("Atenção!: A soma dos valores deve ser igual ao valor da carta." & vbLf & "A diferença está em 50,00 menor que o valor da carta.", Telas.Mensagens.Last)
        Telas.Digita(lTela, "txtValorTrocoPista", "200,00")
        Telas.Clica(lTela, "btnOk")
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        Dim lCarta As New CadastroDLL.cMovimentoCartaFrete
        Assert.True(lCarta.LocalizarCodigo(CShort(7), #1/15/2031#, CShort(2), CShort(2), CInt(lNumero)))
        Assert.Equal("707|JOSE 707|ABC7070|500,00|300,00|200,00", String.Join("|", lCarta.CodigoCliente, lCarta.Nome, lCarta.Veiculo, lCarta.ValorCarta.ToString("0.00"), lCarta.ValorAbastecimento.ToString("0.00"), lCarta.TrocoDinheiroPista.ToString("0.00")))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(7), #1/15/2031#, lCarta.NumeroMovimentoCaixaInicial))
        Assert.Equal("500,00|112030001|FRETES 707|25|CAFRE|@|" & lNumero & "|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaDebito, lCaixa.Complemento, lCaixa.CodigoLancamentoPadrao, lCaixa.DadosInterno))
    End Sub

    ''' <summary>Prints the report the screen previews page by page through its print-page handler,
    ''' on A4 pictures (this machine has no printer for a preview); the pages.</summary>
    Private Shared Function Imprime(ByVal pTela As Form) As List(Of Bitmap)
        Dim lPaginas As New List(Of Bitmap)
        ' Showing the preview is replaced by this function. It renders the preview's document into
        ' bitmaps and returns Cancel, as if the preview were closed.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Dim lPagina As Printing.PrintPageEventArgs
                            Do
                                ' 827 by 1169 pixels is A4 (8,27 by 11,69 inches) at 100 pixels
                                ' per inch.
                                lPaginas.Add(New Bitmap(827, 1169))
                                ' The margin bounds leave 100 pixels on each side: 827 − 200 = 627
                                ' and 1169 − 200 = 969.
                                lPagina = New Printing.PrintPageEventArgs(Graphics.FromImage(lPaginas.Last), New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), New Printing.PageSettings)
                                ' Calls the protected OnPrintPage, which raises PrintPage, so the
                                ' screen's own handler draws each page.
                                GetType(Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(CType(pJanela, PrintPreviewDialog).Document, New Object() {lPagina})
                            Loop While lPagina.HasMorePages AndAlso lPaginas.Count < 10
                            Return DialogResult.Cancel
                        End Function
        ' The pages are filled in while the click runs, through the function set above.
        Telas.Clica(pTela, "btnImprimir")
        Return lPaginas
    End Function

    <Fact>
    Public Sub EmissaoFaltaCaixaGeralImprimeAsFaltasDosCaixas()
        Call New CadastroDLL.cFuncionario With {.Empresa = 7, .Codigo = 708, .Nome = "FRENTISTA 708"}.Incluir()
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 7, .DataAbertura = #1/20/2031#, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 708, .TipoMovimento = 2}.Incluir()
        ' The shift took in 100,00 in cash and handed over 130,00: 30,00 short.
        Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 7, .Data = #1/20/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .Valor = 100D, .NumeroContaCredito = "111010001"}.Incluir()
        Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 7, .Data = #1/20/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .Valor = 130D, .NumeroContaDebito = "111010001"}.Incluir()
        Dim lTela As EmissaoFaltaCaixaGeral = Abre(Of EmissaoFaltaCaixaGeral)()
        lTela.txtDataInicial.Text = "20/01/2031"
        lTela.txtDataFinal.Text = "20/01/2031"
        ' One shift with one shortage fits on one page.
        Assert.Equal(1, Imprime(lTela).Count)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoPlanilhaCaixaImprimeBombasProdutosEComposicao()
        ' The positional inserts below follow each table's column order.
        Ambiente.Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Preco de Venda], [Tipo de Preco]) VALUES (7, 1, 'GC', 6.19, 'V')")
        Ambiente.Executa("INSERT INTO TipoSubEstoque VALUES (709, 'LOJA 709')")
        Ambiente.Executa("INSERT INTO Produto (Codigo, Nome, [Codigo do Grupo], Inativo, [Exclusivo Posto], [Imprime Cupom Fiscal]) VALUES (70901, 'OLEO 709', 1, 0, 1, 1)")
        ' Company 7, product 70901, quantity 12, price 35.5. These read back as 12,00 and 35,50.
        Ambiente.Executa("INSERT INTO Estoque VALUES (7, 70901, 12, 35.5)")
        Ambiente.Executa("INSERT INTO SubEstoque VALUES (7, 70901, 709, 12)")
        Call New CadastroDLL.cComposicaoCaixa With {.Codigo = 709, .Nome = "NOTAS 709", .Ordem = 1, .Ativo = True}.Incluir()
        Dim lTela As EmissaoPlanilhaCaixa = Abre(Of EmissaoPlanilhaCaixa)()
        lTela.cboSelecionarProduto.SelectedIndex = 0
        ' The value is a Short because the combo's SelectedValue matching goes by Equals, and an
        ' Integer 709 would not equal a Short 709.
        lTela.cboTipoSubEstoque.SelectedValue = 709S
        Assert.Equal(1, Imprime(lTela).Count)
        ' The products it listed: those of the company's sub-stock, with their stock and price.
        Dim lProdutos As DataView = CType(GetType(EmissaoPlanilhaCaixa).GetField("dataView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lTela), DataView)
        Assert.Equal("70901|OLEO 709|12,00|35,50", String.Join("|", lProdutos(0)("Codigo"), lProdutos(0)("Nome"), CDec(lProdutos(0)("Quantidade")).ToString("0.00"), CDec(lProdutos(0)("Preco de Venda")).ToString("0.00")))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoFaturamentoBrutoMensalImprimeOsMeses()
        Call New CadastroDLL.cEmpresa With {.Codigo = 7, .Nome = "POSTO SETE", .Cidade = "GOIANIA", .CGC = "07000000000107"}.Incluir()
        Dim lTela As EmissaoFaturamentoBrutoMensal = Abre(Of EmissaoFaturamentoBrutoMensal)()
        lTela.txtDataInicial.Text = "01/01/2031"
        lTela.txtDataFinal.Text = "31/03/2031"
        lTela.chkVendaDetalhada.Checked = True
        Assert.Equal(1, Imprime(lTela).Count)
        lTela.Close()
    End Sub

    ''' <summary>An open shift of company 7 on 22/01/2031, period 1, island 1, pump movement, with
    ''' 100,00 taken in and 40,00 paid out by the standard entry 711 (the pump-island entries' screen).</summary>
    Private Shared Sub Turno()
        ' Returns when the shift already exists. Two tests call this on the same database.
        If New CadastroDLL.cAberturaCaixa().LocalizarCodigo(7S, #1/22/2031#, "NF", 1S, 1S, 711S, 2S) Then Return
        Dim lPrograma As New CadastroDLL.cPrograma
        ' Entry 711 gets this program's code below, so choosing the entry on the till opens the
        ' sundry entry screen that the till test answers.
        If Not lPrograma.LocalizarNomeDisco("MovimentoCaixaPistaDiverso") Then
            lPrograma = New CadastroDLL.cPrograma With {.Codigo = 30711, .NomenoDisco = "MovimentoCaixaPistaDiverso", .NomeInterno = "MovimentoCaixaPistaDiverso", .NomeparaMenu = "Caixa Diverso", .Tipo = "MO", .Configuravel = "N", .Observacao = ""}
            lPrograma.Incluir()
        End If
        Lancamento(711, "DIVERSO 711")
        Dim lLancamento As New CadastroDLL.cLancamentoPadrao
        lLancamento.LocalizarCodigo(7S, 711S)
        lLancamento.CodigoPrograma = lPrograma.Codigo
        ' The entry is saved again with the program code, after Lancamento inserted it without
        ' one.
        lLancamento.Alterar(7S, 711S)
        Call New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 2, .Nome = "PISTA"}.Incluir()
        Call New CadastroDLL.cFuncionario With {.Empresa = 7, .Codigo = 711, .Nome = "CAIXA 711", .Situacao = "A"}.Incluir()
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 7, .DataAbertura = #1/22/2031#, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 711, .TipoMovimento = 2, .HoraAbertura = #7:00:00 AM#}.Incluir()
        Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 7, .Data = #1/22/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .CodigoLancamentoPadrao = 711, .Valor = 100D, .NumeroContaDebito = "311010711", .NumeroContaCredito = "111010001"}.Incluir()
        Call New CadastroDLL.cMovimentoCaixaPista With {.Empresa = 7, .Data = #1/22/2031#, .Periodo = 1, .NumeroIlha = 1, .TipoMovimento = 2, .CodigoLancamentoPadrao = 711, .Valor = 40D, .NumeroContaDebito = "111010001", .NumeroContaCredito = "411010711"}.Incluir()
    End Sub

    ''' <summary>Answers the shift search: the shifts of 22/01/2031, searched again, the first one chosen.</summary>
    Private Shared Function EscolheTurno(ByVal pConsulta As Form) As DialogResult
        ' The "Igual" operator with the date makes the search return only that day's shifts.
        CType(Telas.Controle(pConsulta, "cboOperador"), ComboBox).SelectedItem = "Igual"
        Telas.Digita(pConsulta, "txtCondicao", "22/01/2031")
        Telas.Clica(pConsulta, "btnOk")
        CliqueDuplo(CType(Telas.Controle(pConsulta, "dtgDados"), DataGrid))
        Return DialogResult.OK
    End Function

    <Fact>
    Public Sub ConsultaAberturaCaixaDevolveOTurnoEscolhido()
        Turno()
        sgp_variaveis_globais.gString = "MovimentoCaixaPista|@|-4|@|"
        ' No earlier call text is left, so the search runs as opened from the till's request
        ' alone.
        sgp_variaveis_globais.gStringChamada = ""
        Dim lTela As Form = Abre(Of ConsultaAberturaCaixa)()
        EscolheTurno(lTela)
        Assert.True(lTela.IsDisposed)
        ' The chosen shift comes back in gString: date, period, type, island, employee and cash
        ' type.
        Assert.Equal("22/01/2031|@|1|@|2|@|1|@|711|@|NF|@|", sgp_variaveis_globais.gString)
    End Sub

    <Fact>
    Public Sub CaixaPistaMostraOSaldoDoTurnoLancaEFecha()
        Turno()
        ' The till opens on the shift the menu's request names.
        sgp_variaveis_globais.gStringChamada = "22/01/2031|@|1|@|2|@|1|@|NF|@|"
        Dim lTela As Form = Abre(Of MovimentoCaixaPista)()
        ' 60,00 = 100,00 taken in − 40,00 paid out.
        Assert.Equal("22/01/2031|CAIXA 711|100,00|40,00|60,00|Caixa Está Passando", String.Join("|", Telas.Controle(lTela, "lblDataAbertura").Text, Telas.Controle(lTela, "cboFuncionario").Text,
                     Telas.Controle(lTela, "lblEntrada").Text, Telas.Controle(lTela, "lblSaida").Text, Telas.Controle(lTela, "lblDiferenca").Text, Telas.Controle(lTela, "lblDescDiferenca").Text))
        ' Novo: entry 711 chosen, and 25,00 paid out on its screen.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            ' The same function answers both windows Novo opens: the standard
                            ' entry list first, then the entry's own screen.
                            If pJanela.Name = "InformaLancamentoPadrao" Then
                                Dim lPadroes As DataGrid = CType(Telas.Controle(pJanela, "dgDados"), DataGrid)
                                ' Picks the row whose first column is 711 rather than a fixed
                                ' index, since the list holds every entry of the company.
                                lPadroes.CurrentRowIndex = Enumerable.Range(0, CType(lPadroes.DataSource, DataSet).Tables(0).Rows.Count).First(Function(i) CInt(lPadroes.Item(i, 0)) = 711)
                                CliqueDuplo(lPadroes)
                            Else
                                Telas.Digita(pJanela, "txtValor", "25,00")
                                Telas.Clica(pJanela, "btnOk")
                            End If
                            Return DialogResult.OK
                        End Function
        Telas.Clica(lTela, "btnNovo")
        ' The new entry is the grid's second row, and column 2 holds the entry's name.
        Assert.Equal("DIVERSO 711", CType(Telas.Controle(lTela, "dgDados"), DataGrid).Item(2, 1))
        ' Paid out becomes 40 + 25 = 65,00, and the difference becomes 100 − 65 = 35,00.
        Assert.Equal("65,00|35,00", Telas.Controle(lTela, "lblSaida").Text & "|" & Telas.Controle(lTela, "lblDiferenca").Text)
        ' Fecha closes the shift for this access level.
        Telas.Clica(lTela, "btnFecha")
        Dim lAbertura As New CadastroDLL.cAberturaCaixa
        Assert.True(lAbertura.LocalizarCodigo(7S, #1/22/2031#, "NF", 1S, 1S, 711S, 2S))
        ' The shift is closed today at level 1, the access level of user 1.
        Assert.Equal(Today & "|1", lAbertura.DataFechamento & "|" & lAbertura.FechadoPeloNivel)
        Assert.Equal(Today.ToString("dd/MM/yyyy"), Telas.Controle(lTela, "lblDataFechamento").Text)
        lTela.Close()
    End Sub

    ''' <summary>Estorna right after Ok gives back the settlement just saved, not the one shown before Novo.</summary>
    <Fact>
    Public Sub BaixaFaltaCaixaEstornaABaixaRecemGravada()
        For Each lCodigo As Short In {7031S, 7032S}
            Call New CadastroDLL.cFuncionario With {.Empresa = 703, .Codigo = lCodigo, .Nome = "FRENTISTA " & lCodigo}.Incluir()
        Next
        ' Employee 7032's settlement is shown on opening; 7031 has a shortage open.
        Call New CadastroDLL.cBaixaFaltaCaixa With {.Empresa = 703, .CodigoFuncionario = 7032, .Data = #2/2/2031#, .Periodo = 1, .TipoMovimento = "F", .Ordem = 1, .Valor = 10D, .DataBaixa = #2/5/2031#}.Incluir()
        Call New CadastroDLL.cMovimentoFaltaCaixa With {.Empresa = 703, .CodigoFuncionario = 7031, .Data = #2/3/2031#, .Periodo = 1, .TipoMovimento = "F", .Ordem = 1, .Valor = 7D}.Incluir()
        ' Company 703 is used by no other test's settlements, so the final read sees only this
        ' test's rows.
        Dim lTela As Form = Ativa(Abre(Of MovimentoBaixaFaltaCaixa)(703))
        Telas.Clica(lTela, "btnNovo")
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedValue = 7031S
        Telas.Digita(lTela, "txtDataInicial", "01/02/2031")
        Telas.Digita(lTela, "txtDataFinal", "10/02/2031")
        Telas.Digita(lTela, "txtDataRecebimento", "15/02/2031")
        Telas.Clica(lTela, "btnFiltro")
        Telas.Clica(lTela, "btnMarcaTudo")
        Telas.Clica(lTela, "btnOk")
        Telas.Clica(lTela, "btnExcluir")
        ' Only 7032's settlement is left. The reversal removed the one saved for 7031, not the one
        ' shown before Novo.
        Assert.Equal("7032", String.Join(",", Ambiente.Consulta("SELECT [Codigo do Funcionario] FROM BaixaFaltaCaixa WHERE Empresa = 703").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoFaturamentoBrutoMensalDetalhadoDeUmAnoPassaParaOutraPagina()
        Call New CadastroDLL.cEmpresa With {.Codigo = 7, .Nome = "POSTO SETE", .Cidade = "GOIANIA", .CGC = "07000000000107"}.Incluir()
        ' Each month of 2031: 600,00 of fuel, 50,00 in fuelling notes and a 40,00 post-dated cheque,
        ' 20 mm a month with the split.
        For lMes As Integer = 1 To 12
            ' The date literal has a fixed year-month-day layout, so it does not depend on the
            ' pt-BR culture.
            Dim lDia As String = "'2031-" & lMes.ToString("00") & "-10 00:00:00'"
            ' Positional insert in the table's column order.
            Ambiente.Executa("INSERT INTO Movimento_Bomba VALUES (7, " & lDia & ", 1, 1, 1, 1, 'G ', 1, 5, 6, 0, 100, 100)")
            Ambiente.Executa("INSERT INTO Movimento_Nota_Abastecimento (Empresa, [Codigo do Cliente], [Data do Abastecimento], [Numero da Nota], Ordem, [Codigo do Produto2], Periodo, [Valor Total]) VALUES (7, 1, " & lDia & ", " & lMes & ", 1, 1, 1, 50)")
            Ambiente.Executa("INSERT INTO Movimento_Cheque (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque], [Data do Vencimento], Valor) VALUES (7, " & lDia & ", 1, " & lMes & ", '2031-12-31 00:00:00', 40)")
        Next
        Dim lTela As EmissaoFaturamentoBrutoMensal = Abre(Of EmissaoFaturamentoBrutoMensal)()
        lTela.txtDataInicial.Text = "01/01/2031"
        lTela.txtDataFinal.Text = "31/12/2031"
        lTela.chkVendaDetalhada.Checked = True
        ' The twelve months fill the first page; the total and the footer go on a second one.
        Assert.Equal(2, Imprime(lTela).Count)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub RecebimentoCreditoAntecipadoExcluidoAoNavegarExcluiSeuLancamentoFinanceiro()
        Call New CadastroDLL.cCliente With {.Codigo = 533, .RazaoSocial = "CLIENTE 533"}.Incluir()
        ' The credit has split vouchers starting at number 1.
        Call New CadastroDLL.cMovimentoCreditoAntecipado With {.Empresa = 533, .Data = #1/14/2031#, .CodigoCliente = 533, .NumeroDocumento = 533, .Valor = 300D, .NumeroInicialDocumentoFracionado = 1}.Incluir()
        ' Another entry of the day, then the credit's, as the screen posted it.
        Call New CadastroDLL.cMovimentoFinanceiro With {.Empresa = 533, .Data = #1/14/2031#, .Valor = 50D, .NumeroDocumento = "533", .DadosInterno = "OUTRO|@|"}.Incluir()
        Call New CadastroDLL.cMovimentoFinanceiro With {.Empresa = 533, .Data = #1/14/2031#, .Valor = 300D, .NumeroDocumento = "533", .DadosInterno = "RECCREDANT|@|533|@|"}.Incluir()
        ' Opened by itself, it shows the last credit; Exclui removes it and its financial entry.
        sgp_variaveis_globais.gString = ""
        Dim lTela As Form = Abre(Of MovimentoRecebimentoCreditoAntecipado)(533)
        Telas.Clica(lTela, "cmd_excluir")
        Assert.DoesNotContain("Erro de Integridade!: Não foi possível excluir o registro financeiro!", Telas.Mensagens)
        ' Both financial rows share document 533. Only the one tagged with the credit's RECCREDANT
        ' marker is deleted.
        Assert.Equal("OUTRO|@|", String.Join(",", Ambiente.Consulta("SELECT [Dados Interno] FROM MovimentoFinanceiro WHERE Empresa = 533").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        Assert.Equal(0, Ambiente.Consulta("SELECT * FROM MovimentoCreditoAntecipado WHERE Empresa = 533").Rows.Count)
    End Sub

End Class
