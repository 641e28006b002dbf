''' <summary>The screens of cards, cheques, fuelling notes and fuel vouchers, each through its own code.</summary>
Public Class DocumentoTelasTests

    ''' <summary>The globals the start and the menu's request file set.</summary>
    Public Sub New()
        ' xUnit creates a new instance for every test, so each test starts from these values;
        ' tests that work on another company overwrite gEmpresa before touching data.
        Telas.Atende()
        sgp_variaveis_globais.bdSqlServer = True
        sgp_variaveis_globais.Conectar = New CadastroDLL.CConexao
        sgp_variaveis_globais.gEmpresa = 1
        sgp_variaveis_globais.gUsuario = 1
        sgp_variaveis_globais.gNivelAcesso = 1
        ' The working date the screens read; the fuelling-note tests expect Novo to propose the
        ' day before it.
        sgp_variaveis_globais.gDataDef = #3/10/2026#
    End Sub

    ''' <summary>The window manager's activation of a screen, which Xvfb has none to give.</summary>
    Private Shared Function Ativa(Of T As Form)(ByVal pTela As T) As T
        ' OnActivated is protected, so it is reached by reflection on Form; a screen whose setup
        ' runs on activation would not run it otherwise. DoEvents lets the messages posted by that
        ' handler run before the test goes on.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pTela, New Object() {EventArgs.Empty})
        Application.DoEvents()
        Return pTela
    End Function

    ''' <summary>Moves the focus to the control, as a click or Tab does: the one left gets its Leave; where that
    ''' moves the focus on, the person comes back.</summary>
    Private Shared Sub Foca(ByVal pControle As Control)
        ' Two tries: when the first Focus makes a Leave handler send the focus elsewhere, the
        ' second try brings it back. If the focus is still elsewhere after that, the loop ends
        ' without error and the caller goes on.
        For lVez As Integer = 1 To 2
            If pControle.Focused Then Exit For
            pControle.Focus()
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>A person's click on a button: it takes the focus, then clicks.</summary>
    Private Shared Sub Aperta(ByVal pBotao As Button)
        ' Focus comes first, so the Leave of the control being left runs before the click, in the
        ' same order as with a mouse.
        Foca(pBotao)
        pBotao.PerformClick()
        ' Lets whatever the click posted, such as focus changes or opened screens, run before the
        ' caller checks the result.
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a search screen (each names its boxes its own way): searches pCampo pOperador
    ''' pCondicao and double-clicks the first row.</summary>
    Private Shared Function Escolhe(ByVal pCampo As String, ByVal pCondicao As String, Optional ByVal pOperador As String = "Semelhante") As Func(Of Form, DialogResult)
        ' Returns a handler instead of acting at once: tests put it in Telas.Dialogo to answer a
        ' search that a screen opens, or call it on a search screen they opened themselves.
        Return Function(pTela As Form) As DialogResult
                   ' For each name in turn, Find searches the whole control tree; the first name
                   ' that finds something gives its first control. First throws when none of the
                   ' names exists on the screen.
                   Dim lAcha As Func(Of String(), Control) = Function(pNomes) pNomes.Select(Function(n) pTela.Controls.Find(n, True)).First(Function(c) c.Length > 0)(0)
                   CType(lAcha({"cbo_campo", "cboCampo"}), ComboBox).SelectedItem = pCampo
                   CType(lAcha({"cbo_operador", "cboOperador"}), ComboBox).SelectedItem = pOperador
                   ' The condition is compared with the field using the chosen operator, e.g.
                   ' "Igual" with "775" for an exact customer code.
                   lAcha({"txt_condicao", "txtCondicao"}).Text = pCondicao
                   CType(lAcha({"cmd_ok", "btnOk"}), Button).PerformClick()
                   ' The double-click on the grid chooses its first row. When the search found
                   ' nothing the grid is empty, and the empty-search test expects gString to stay
                   ' empty.
                   CliqueDuplo(lAcha({"dgDados", "dtgDados"}))
                   ' OK comes back whatever the screen did; the tests judge the outcome by gString
                   ' or by the saved rows.
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>A person's typing into a box: it takes the focus, then the text.</summary>
    Private Shared Sub Escreve(ByVal pControle As Control, ByVal pTexto As String)
        ' Focus comes before the text, so the previous control's Leave runs first, and the typed
        ' control's own Leave, when the focus later moves on, sees the new text.
        Foca(pControle)
        pControle.Text = pTexto
        Application.DoEvents()
    End Sub

    ''' <summary>Company pEmpresa works 4 periods on 2 islands, with movement type 1, employees 780 and 781 and document type 781.</summary>
    Private Shared Sub Posto(ByVal pEmpresa As Short)
        ' Set before the inserts and the screens, which work on the global company.
        sgp_variaveis_globais.gEmpresa = pEmpresa
        ' The voucher tests pick period 2 with SelectedIndex 1 and island 1 with SelectedIndex 0
        ' of this company's lists.
        Call New CadastroDLL.cConfiguracao With {.Empresa = pEmpresa, .QuantidadePeriodos = 4, .QuantidadeIlha = 2}.Incluir()
        Call New CadastroDLL.cTipoMovimento With {.Codigo = 1, .Nome = "NORMAL"}.Incluir()
        Call New CadastroDLL.cFuncionario With {.Empresa = pEmpresa, .Codigo = 781, .Nome = "FRENTISTA 781"}.Incluir()
        ' "CAIXA 780" sorts before "FRENTISTA 781" by name, which the first-employee test relies
        ' on.
        Call New CadastroDLL.cFuncionario With {.Empresa = pEmpresa, .Codigo = 780, .Nome = "CAIXA 780"}.Incluir()
        ' Code 781 is the document of origin the voucher screens select, and its name appears on
        ' the received-voucher screen.
        Call New CadastroDLL.cTipoDocumentoValeAbastecimento With {.Codigo = 781, .Nome = "CARTA FRETE 781"}.Incluir()
    End Sub

    ''' <summary>Prints the report (btnImprimir) as its preview window does, on pages drawn in memory (no
    ''' printer is installed); gives the number of pages and the sums of the columns pColunas of the rows it
    ''' selected.</summary>
    Private Shared Function Imprime(ByVal pTela As Form, ByVal ParamArray pColunas() As String) As String
        ' Written by the dialog handler below and read after the click, so the count covers the
        ' pages of this print.
        Dim lPaginas As Integer
        ' The preview is answered instead of shown: the handler takes the screen's PrintDocument,
        ' draws its pages and returns Cancel.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Dim lDocumento As Printing.PrintDocument = CType(pJanela, PrintPreviewDialog).Document
                            ' OnBeginPrint, OnPrintPage and OnEndPrint are protected members of
                            ' PrintDocument, so reflection calls them; this runs the report's own
                            ' handlers without a print controller.
                            Dim lEvento As Action(Of String, EventArgs) = Sub(pNome, pArgumento) GetType(Printing.PrintDocument).GetMethod(pNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lDocumento, {pArgumento})
                            Dim lPagina As Printing.PrintPageEventArgs
                            lEvento("OnBeginPrint", New Printing.PrintEventArgs())
                            Do
                                lPaginas += 1
                                ' Each call gets a fresh A4-sized page in hundredths of an inch
                                ' (827 by 1169), with margins of 100 all round that leave 627 by
                                ' 969 to draw in.
                                lPagina = New Printing.PrintPageEventArgs(Graphics.FromImage(New Bitmap(827, 1169)), New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), New Printing.PageSettings())
                                lEvento("OnPrintPage", lPagina)
                            Loop While lPagina.HasMorePages AndAlso lPaginas < 50
                            lEvento("OnEndPrint", New Printing.PrintEventArgs())
                            Return DialogResult.Cancel
                        End Function
        ' The click runs the screen's print path, which opens the preview answered above.
        Aperta(CType(Telas.Controle(pTela, "btnImprimir"), Button))
        ' The screen's private dataView holds the rows the report selected; it is read after the
        ' click, once the print has run.
        Dim lLinhas As DataView = CType(pTela.GetType.GetField("dataView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pTela), DataView)
        ' The page count comes first, then one sum per column formatted with "0.##": 300 gives
        ' "300" and 10,5 keeps one place. The decimal comma comes from the current culture, e.g.
        ' "1|2|300|10,5".
        Return lPaginas & "|" & String.Join("|", pColunas.Select(Function(c) lLinhas.Cast(Of DataRowView).Sum(Function(r) CDec(r(c))).ToString("0.##")))
    End Function

    ''' <summary>Card 780's sales of company 80 in November 2031 at 3,5%: open (period 1 and 2) and settled
    ''' on 10/12/2031 with their receipt.</summary>
    Private Shared Sub Cartoes()
        ' Three tests call this, so the rows of company 80 are deleted first and each test starts
        ' from the same sales.
        sgp_variaveis_globais.gEmpresa = 80
        For Each lTabela As String In {"Movimento_Cartao_Credito", "Baixa_Cartao_Credito", "MovimentoRecebimento"}
            Ambiente.Executa("DELETE FROM " & lTabela & " WHERE Empresa = 80")
        Next
        Call New CadastroDLL.cCartaoCredito With {.Codigo = 780, .Nome = "CARTAO 780"}.Incluir()
        ' The column list is left open: the open-sale insert closes it, and the settled-sale
        ' insert adds the settlement date and admin value before closing it.
        Dim lColunas As String = " (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento], Valor, [Taxa Administrativa], [Codigo do Cartao], [Data do Vencimento], [Tipo do Movimento], Nome, [Numero do Cartao], Autorizacao, NSU"
        ' Issue date, period, entry number and value: 200 in period 1 and 100 in period 2 in
        ' November, and 999 in the month before, which a November filter must leave out.
        For Each lVenda As String In {"'2031-11-02 00:00:00', 1, 1, 200", "'2031-11-03 00:00:00', 2, 2, 100", "'2031-10-03 00:00:00', 1, 3, 999"}
            Ambiente.Executa("INSERT INTO Movimento_Cartao_Credito" & lColunas & ") VALUES (80, " & lVenda & ", 3.5, 780, '2031-12-02 00:00:00', 1, 'CLIENTE', '4111', 'A1', 'N1')")
        Next
        ' One settled sale of 400 with an admin value of 14, that is 3,5% of 400, settled in the
        ' following month.
        Ambiente.Executa("INSERT INTO Baixa_Cartao_Credito" & lColunas & ", [Data da Baixa], [Valor Administrativo]) VALUES (80, '2031-11-05 00:00:00', 1, 4, 400, 3.5, 780, '2031-12-05 00:00:00', 1, 'CLIENTE', '4111', 'A4', 'N4', '2031-12-10 00:00:00', 14)")
        ' Its receipt: 400 gross less 14 of admin gives the 386 received.
        Call New CadastroDLL.cMovimentoRecebimento With {.Empresa = 80, .Data = #12/10/2031#, .Periodo = 1, .TipoRecebimento = 1, .CodigoCartao = 780, .Quantidade = 1, .ValorBruto = 400D, .ValorADM = 14D, .ValorRecebido = 386D}.Incluir()
    End Sub

    <Fact>
    Public Sub CadastroCartaoGravaCartaoETaxaDaEmpresa()
        Dim lTela As cadastro_cartao = Telas.Abre(Of cadastro_cartao)()
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txt_codigo", "771")
        Telas.Digita(lTela, "txt_nome", "CARTAO 771")
        ' Typed with the decimal comma; 3,50 comes back both on the card and on the company's
        ' rate.
        Telas.Digita(lTela, "txt_taxa_custo", "3,50")
        Telas.Digita(lTela, "txt_dias_prazo", "30")
        Telas.Clica(lTela, "cmd_ok")
        Dim lCartao As New CadastroDLL.cCartaoCredito
        ' The joined messages are the failure text, so a refused save shows what the screen said.
        Assert.True(lCartao.LocalizarCodigo(CShort(771)), String.Join(vbLf, Telas.Mensagens))
        Dim lTaxa As New CadastroDLL.cTaxaAdmCartaoCredito
        ' Company 1, set in the constructor, and card 771: saving the card also wrote this
        ' company's admin rate.
        Assert.True(lTaxa.LocalizarCodigo(CShort(1), CShort(771)))
        Assert.Equal("CARTAO 771|3,50|30|3,50", String.Join("|", lCartao.Nome, lCartao.TaxaCusto.ToString("0.00"), lCartao.DiasPrazo, lTaxa.TaxaCusto.ToString("0.00")))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroSituacaoChequeDevolvidoGravaSituacao()
        Dim lTela As cadastro_situacao_cheque_devolvido = Telas.Abre(Of cadastro_situacao_cheque_devolvido)()
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txt_codigo", "771")
        Telas.Digita(lTela, "txt_nome", "EM COBRANCA 771")
        Telas.Clica(lTela, "cmd_ok")
        Dim lSituacao As New CadastroDLL.cSituacaoChequeDevolvido
        ' The same failure text: the screen's messages explain a save that did not happen.
        Assert.True(lSituacao.LocalizarCodigo(CShort(771)), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("EM COBRANCA 771", lSituacao.Nome)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BaixaCartaoBaixaAsVendasMarcadasNoFinanceiroEEstorna()
        ' A company of its own keeps these sales apart from those of the other card tests.
        sgp_variaveis_globais.gEmpresa = 72
        Call New CadastroDLL.cCartaoCredito With {.Codigo = 772, .Nome = "CARTAO 772", .TaxaCusto = 3.5D, .DiasPrazo = 30}.Incluir()
        ' Entry 4 is looked up by its code alone and created only when absent, since other tests
        ' create it too.
        If Not New CadastroDLL.cLancamentoFinanceiro().LocalizarCodigo(CShort(4)) Then
            Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 4, .Nome = "RECEBIMENTO DE CARTAO", .ContaDebito = "111020001", .ContaCredito = "112020001", .HistoricoPadrao = 7}.Incluir()
        End If
        ' Two sales of 250,00 at 3,5% and one of another month.
        For Each lVenda As String In {"'2031-03-02 00:00:00', 1, 1, '2031-04-01 00:00:00', 250", "'2031-03-05 00:00:00', 2, 2, '2031-04-04 00:00:00', 250", "'2031-05-01 00:00:00', 1, 3, '2031-05-31 00:00:00', 99"}
            ' Each sale supplies issue date, period, entry number, due date and value; card 772,
            ' movement type 1, rate 3,5 and island 1 are the same for all three.
            Ambiente.Executa("INSERT INTO Movimento_Cartao_Credito (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento], [Data do Vencimento], Valor, [Codigo do Cartao], [Tipo do Movimento], [Taxa Administrativa], [Numero da Ilha]) VALUES (72, " & lVenda & ", 772, 1, 3.5, 1)")
        Next
        Dim lTela As MovimentoBaixaCartao = Ativa(Telas.Abre(Of MovimentoBaixaCartao)())
        Telas.Clica(lTela, "btnNovo")
        ' A Short, as the card code is: a boxed Integer does not Equal a boxed Short, so the combo
        ' would not find it.
        lTela.cboCartao.SelectedValue = 772S
        ' The focus goes into the first date before typing, so leaving the card combo runs first.
        Foca(lTela.txtDataInicial)
        Telas.Digita(lTela, "txtDataInicial", "01/03/2031")
        Telas.Digita(lTela, "txtDataFinal", "31/03/2031")
        Telas.Digita(lTela, "txtDataAntecipacao", "10/03/2031")
        ' The filter lists the two March sales; the sale of 99 lies outside the range.
        Aperta(lTela.btnFiltro)
        ' Ok with no sale marked posts nothing.
        Aperta(lTela.btnOk)
        Assert.False(New CadastroDLL.cMovimentoFinanceiro().LocalizarUltimoEspecial(CShort(72), "REC.CARTAO"))
        ' Marca Tudo and a click on the second row: the marked ones are added up.
        Aperta(lTela.btnMarcaTudo)
        ' Moving the current cell is what recomputes the totals: 2 sales, 500 gross, 3,5% of it is
        ' 17,50, and 500 − 17,50 = 482,50 net.
        lTela.dtgDados.CurrentCell = New DataGridCell(1, 1)
        Assert.Equal("2|500,00|17,50|482,50", String.Join("|", lTela.lblTotalQtd.Text, lTela.lblTotalBruto.Text, lTela.txtTotalAdm.Text, lTela.lblTotalLiquido.Text))
        Aperta(lTela.btnOk)
        Assert.Equal("Operação Concluída!: Baixa de cartão de crédito concluída com sucesso!", Telas.Mensagens.Last)
        ' Each settled row carries 3,5% of 250 = 8,75 and has the anticipation date as its
        ' settlement date.
        Assert.Equal(2L, Ambiente.Consulta("SELECT COUNT(*) FROM Baixa_Cartao_Credito WHERE Empresa = 72 AND [Data da Baixa] = '2031-03-10 00:00:00' AND [Valor Administrativo] = 8.75").Rows(0)(0))
        ' Settled sales leave the open table; only the sale of 99 is left.
        Assert.Equal(1L, Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Cartao_Credito WHERE Empresa = 72").Rows(0)(0))
        Dim lFinanceiro As New CadastroDLL.cMovimentoFinanceiro
        Assert.True(lFinanceiro.LocalizarUltimoEspecial(CShort(72), "REC.CARTAO"))
        ' NumeroDocumento counts the sales, Complemento gives the filter range, and DadosInterno
        ' holds the kind and the card code joined by "|@|".
        Assert.Equal("482,50|QTD:2|EMISSAO    01/03/2031 A 31/03/2031|REC.CARTAO|@|772|@|", String.Join("|", lFinanceiro.Valor.ToString("0.00"), lFinanceiro.NumeroDocumento, lFinanceiro.Complemento, lFinanceiro.DadosInterno))
        Dim lRecebimento As New CadastroDLL.cMovimentoRecebimento
        ' The receipt is found by company, date, period 1, type 1 and the financial entry's
        ' number, which ties the two records together.
        Assert.True(lRecebimento.LocalizarRegistroEspecial(CShort(72), #3/10/2031#, CShort(1), CShort(1), lFinanceiro.NumeroMovimento))
        Assert.Equal("500,00|17,50|482,50|2", String.Join("|", lRecebimento.ValorBruto.ToString("0.00"), lRecebimento.ValorADM.ToString("0.00"), lRecebimento.ValorRecebido.ToString("0.00"), lRecebimento.Quantidade))
        ' Estorna gives the sales back to the open ones.
        Telas.Clica(lTela, "btnUltimo")
        ' btnUltimo brought back the settlement just saved. After Excluir there are three open
        ' sales, no settled row and no financial entry.
        Telas.Clica(lTela, "btnExcluir")
        Assert.Equal(3L, Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Cartao_Credito WHERE Empresa = 72").Rows(0)(0))
        Assert.Equal(0L, Ambiente.Consulta("SELECT COUNT(*) FROM Baixa_Cartao_Credito WHERE Empresa = 72").Rows(0)(0))
        Assert.False(lFinanceiro.LocalizarUltimoEspecial(CShort(72), "REC.CARTAO"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ChequeDevolvidoGravaOChequeBaixadoEscolhido()
        sgp_variaveis_globais.gEmpresa = 73
        ' Bank 773 goes in directly; its name is what cboBanco shows.
        Ambiente.Executa("INSERT INTO Bancos VALUES (773, 'BANCO 773')")
        Call New CadastroDLL.cSituacaoChequeDevolvido With {.Codigo = 773, .Nome = "SEM FUNDOS 773"}.Incluir()
        ' The settled cheque the returned one is taken from; the CPF is stored as 11 bare digits.
        Ambiente.Executa("INSERT INTO Baixa_Cheque (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque], [Banco Agencia], [Data do Vencimento], Valor, Emitente, [CPF CNPJ], Periodo, [Tipo do Movimento]) " &
                         "VALUES (73, '2031-04-02 00:00:00', 7731, 77301, '7730123', '2031-04-20 00:00:00', 150, 'EMITENTE 773', '12345678909', 2, 1)")
        Dim lTela As movimento_cheque_devolvido = Telas.Abre(Of movimento_cheque_devolvido)()
        ' Novo with none chosen: the cheque number is left before any emission date is typed.
        Telas.Clica(lTela, "cmd_novo")
        ' The test requires that leaving txt_cheque and then txt_conta with nothing filled in goes
        ' through; Cancelar then clears the screen.
        Telas.Foca(lTela, "txt_cheque")
        Telas.Foca(lTela, "txt_conta")
        Telas.Clica(lTela, "cmd_cancelar")
        ' Novo asks for the settled cheque that came back.
        Telas.Dialogo = Escolhe("Emitente", "EMITENTE 773")
        Telas.Clica(lTela, "cmd_novo")
        ' Every field comes from the settled cheque, with the CPF shown under its mask.
        Assert.Equal("BANCO 773|7731|77301|150,00|123.456.789-09", String.Join("|", lTela.cboBanco.Text, lTela.txt_conta.Text, lTela.txt_cheque.Text, lTela.msk_valor.Text, lTela.txtCnpjCpf.Text))
        Telas.Digita(lTela, "txtDataDevolucao", "25/04/2031")
        Telas.Digita(lTela, "txt_motivo_devolucao", "SEM FUNDOS")
        lTela.cboSituacao.SelectedValue = 773S
        Telas.Clica(lTela, "cmd_ok")
        Dim lCheque As New CadastroDLL.cMovimentoChequeDevolvido
        ' The returned cheque's key: company, issue date, account and cheque number.
        Assert.True(lCheque.LocalizarRegistro(CShort(73), #4/2/2031#, "7731", "77301"), String.Join(vbLf, Telas.Mensagens))
        ' Period 2 and movement type 1 come from the settled cheque and situation 773 from the
        ' combo; OrdemDigitacao is 1, the first of its key.
        Assert.Equal("773|773|2|1|1|150,00|25/04/2031|SEM FUNDOS|12345678909|0000000", String.Join("|", lCheque.CodigoBanco, lCheque.Situacao, lCheque.Periodo, lCheque.TipoMovimento, lCheque.OrdemDigitacao,
                                                                      lCheque.Valor.ToString("0.00"), lCheque.DataDevolucao.ToString("dd/MM/yyyy"), lCheque.MotivoDevolucao, lCheque.CnpjCpf, lCheque.BancoAgencia))
        lTela.Close()
        ' Its search finds it by the issuer.
        Escolhe("Emitente", "EMITENTE 773")(Telas.Abre(Of ConChequeDevolvido)())
        Assert.Equal("02/04/2031|@|7731|@|77301|@|", sgp_variaveis_globais.gString)
    End Sub

    <Fact>
    Public Sub CustodiaChequeMarcaEDesmarcaACustodiaDosChequesDoPeriodo()
        sgp_variaveis_globais.gEmpresa = 74
        Ambiente.Executa("INSERT INTO Bancos VALUES (774, 'BANCO 774')")
        ' Account, issue date, value and custody date: 100 issued and in custody in May, 50,5
        ' issued in May with no custody, and 10 issued in June.
        For Each lCheque As String In {"7741, '2031-05-02 00:00:00', 100, '2031-05-03 00:00:00'", "7742, '2031-05-10 00:00:00', 50.5, NULL", "7743, '2031-06-01 00:00:00', 10, NULL"}
            Ambiente.Executa("INSERT INTO Movimento_Cheque (Empresa, [Numero da Conta], [Banco Agencia], [Numero do Cheque], [Data de Emissao], Valor, [Data da Custodia], [Data do Vencimento]) VALUES (74, 774, '7740123', " & lCheque & ", '2031-07-01 00:00:00')")
        Next
        Dim lTela As MovimentoCustodiaCheque = Telas.Abre(Of MovimentoCustodiaCheque)()
        ' The range applies to the issue date.
        lTela.rbtDataEmissao.Checked = True
        Telas.Digita(lTela, "txtDataInicial", "01/05/2031")
        Foca(lTela.txtDataFinal)
        Telas.Digita(lTela, "txtDataFinal", "31/05/2031")
        ' Enter on the final date lists the cheques issued in May; the one in custody comes ticked.
        Foca(lTela.btnOk)
        lTela.dtgDados.CurrentCell = New DataGridCell(1, 1)
        ' Only the ticked cheque counts in the totals, 1 and 100,00; row 0, column 1 of the grid
        ' shows bank code and name.
        Assert.Equal("1|100,00|774-BANCO 774", lTela.lblTotalQtd.Text & "|" & lTela.lblTotalValor.Text & "|" & CStr(lTela.dtgDados.Item(0, 1)))
        Aperta(lTela.btnMarcaTudo)
        Aperta(lTela.btnOk)
        Assert.Equal("Operação Concluída!: Processamento Concluído com sucesso!", Telas.Mensagens.Last)
        Dim lCustodia As DataTable = Ambiente.Consulta("SELECT [Data da Custodia] FROM Movimento_Cheque WHERE Empresa = 74 ORDER BY [Numero do Cheque]")
        ' Both May cheques now have today's date as their custody date; the June cheque was never
        ' listed and stays NULL.
        Assert.Equal({Today, Today, Nothing}, lCustodia.Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r(0)), Nothing, CType(r(0), Date?))))
        ' Untick all: out of custody.
        Aperta(lTela.btnDescmarcaTudo)
        Aperta(lTela.btnOk)
        ' Once unticked and confirmed, all three are out of custody.
        Assert.Equal(3L, Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Cheque WHERE Empresa = 74 AND [Data da Custodia] IS NULL").Rows(0)(0))
        lTela.Close()
    End Sub

    ''' <summary>Company pEmpresa works 4 periods on 2 islands, with the cash movement type PISTA and the
    ''' cash integration of the fuelling notes.</summary>
    Private Shared Sub PostoDeNotas(ByVal pEmpresa As Short)
        ' Set before the inserts and the screens, which work on the global company.
        sgp_variaveis_globais.gEmpresa = pEmpresa
        Call New CadastroDLL.cConfiguracao With {.Empresa = pEmpresa, .QuantidadePeriodos = 4, .QuantidadeIlha = 2}.Incluir()
        ' Cash movement type 2, which the saved note carries as its TipoMovimento.
        Call New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 2, .Nome = "PISTA"}.Incluir()
        ' The integration gives the debit account, 112040001, found on the note's cash entry.
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = pEmpresa, .NomeIntegracao = "NOTA ABASTECIMENTO", .ContaDebito = "112040001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
    End Sub

    <Fact>
    Public Sub NotaAbastecimentoLancaANotaNoCaixa()
        PostoDeNotas(75)
        ' Customer 775 is one that generates fuelling notes.
        Call New CadastroDLL.cCliente With {.Codigo = 775, .RazaoSocial = "TRANSPORTES 775", .CodigoConvenio = 1, .GeraNotaAbastecimento = True}.Incluir()
        Call New CadastroDLL.cCliente With {.Codigo = 776, .RazaoSocial = "AUTO PECAS 776"}.Incluir()
        Call New CadastroDLL.cProduto With {.Codigo = 775, .Nome = "OLEO 775", .PrecoVenda = 9D}.Incluir()
        ' The company's stock price of 12,5 is used rather than the product's own 9: 10 units give
        ' 10 × 12,5 = 125,00.
        Call New CadastroDLL.cEstoque With {.Empresa = 75, .CodigoProduto = 775, .PrecoVenda = 12.5D}.Incluir()
        Dim lTela As mov_nota_abastecimento = Ativa(Telas.Abre(Of mov_nota_abastecimento)())
        ' Novo proposes the day before the working date, period 1 and the first island; the movement
        ' type is chosen;
        ' the customer gives the next note number, the product its price in the company's stock.
        Aperta(lTela.btnNovo)
        ' Chosen by its text, since FindStringExact gives its index in the list.
        lTela.cbo_tipo_movimento.SelectedIndex = lTela.cbo_tipo_movimento.FindStringExact("PISTA")
        Escreve(lTela.txt_cliente, "775")
        Escreve(lTela.txt_produto, "775")
        Escreve(lTela.txt_quantidade, "10")
        ' Leaving the quantity box fills in the unit price and the total.
        Foca(lTela.txt_valor_total)
        Assert.Equal("09/03/2026|1|PISTA|1|775|1|1|775|12,5000|125,00", String.Join("|", lTela.txtDataAbastecimento.Text, lTela.cbo_periodo.Text, lTela.cbo_tipo_movimento.Text, lTela.cboIlha.Text, lTela.cboCliente.SelectedValue, lTela.txt_numero_nota.Text, lTela.txtOrdem.Text, lTela.cboProduto.SelectedValue, lTela.txt_valor_unitario.Text, lTela.txt_valor_total.Text))
        Aperta(lTela.btnOk)
        Dim lNota As New CadastroDLL.cMovimentoNotaAbastecimento
        ' The key: company, customer, date, note 1, period 1, product and order "1".
        Assert.True(lNota.LocalizarCodigo(CShort(75), 775, #3/9/2026#, 1, CShort(1), 775, "1"), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("2|1|10,00|125,00|ME", String.Join("|", lNota.TipoMovimento, lNota.NumeroIlha, lNota.Quantidade.ToString("0.00"), lNota.ValorTotal.ToString("0.00"), lNota.Origem))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(75), #3/9/2026#, lNota.NumeroMovimentoCaixa))
        ' A cash entry of 125,00 on the integration's debit account. Its document is the note
        ' number, its complement the customer's name, and DadosInterno "NOTAA" followed by the
        ' note's codes.
        Assert.Equal("125,00|112040001|1|TRANSPORTES 775|NOTAA|@|775|@|775|@|1|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaDebito, lCaixa.NumeroDocumento, lCaixa.Complemento, lCaixa.DadosInterno))
        ' Saved, the screen opened the next note; Cancelar shows the saved one.
        Aperta(lTela.btnCancelar)
        Assert.Equal("775|775|10,00|Movimento Específico", String.Join("|", lTela.cboCliente.SelectedValue, lTela.cboProduto.SelectedValue, lTela.txt_quantidade.Text, lTela.lblOrigem.Text))
        lTela.Close()
        ' A search that finds none, then the empty grid double-clicked: nothing chosen.
        MenuPersonalizado.PreparaGrades()
        ' Customer 9803 has no notes, so the grid stays empty.
        Escolhe("[Codigo do Cliente]", "9803", "Igual")(Telas.Abre(Of consulta_nota_abastecimento)())
        Assert.Equal("", sgp_variaveis_globais.gString)
        ' Its search returns date, period, note, customer, product and order.
        Escolhe("[Codigo do Cliente]", "775", "Igual")(Telas.Abre(Of consulta_nota_abastecimento)())
        ' Date, period, note, customer, product and order, each followed by "|@|".
        Assert.Equal("09/03/2026|@|1|@|1|@|775|@|775|@|1|@|", sgp_variaveis_globais.gString)
    End Sub

    <Fact>
    Public Sub NotaAbastecimentoExcluidaPeloCaixaSemClienteAvisaEFecha()
        PostoDeNotas(9802)
        ' Read when the screen opens, as a request from the cash screen to delete a note. The
        ' field left empty is the customer, and the screen must warn and then dispose itself.
        sgp_variaveis_globais.gString = "CaixaPista|@|Excluir|@|09/03/2026|@|1|@|2|@|1|@|1|@|1|@||@|775|@|1|@|1|@|1|@|"
        Dim lTela As mov_nota_abastecimento = Ativa(Telas.Abre(Of mov_nota_abastecimento)())
        Assert.StartsWith("Erro de Integridade!: O Movimento do caixa está sem ligação", Telas.Mensagens.Last)
        Assert.True(lTela.IsDisposed)
    End Sub

    <Fact>
    Public Sub NotaAbastecimentoAceitaCupomProdutoEValoresDigitados()
        PostoDeNotas(9801)
        Dim lTela As mov_nota_abastecimento = Ativa(Telas.Abre(Of mov_nota_abastecimento)())
        Aperta(lTela.btnNovo)
        ' The coupon typed before any note number stays.
        Escreve(lTela.txtNumeroCupom, "123")
        Foca(lTela.txt_quantidade)
        ' Leaving the coupon box kept its text, although no note number had been typed.
        Assert.Equal("123", lTela.txtNumeroCupom.Text)
        ' 10.5 typed key by key into quantity, unit price and total: the period goes in as a comma.
        For Each lCaixa As TextBox In {lTela.txt_quantidade, lTela.txt_valor_unitario, lTela.txt_valor_total}
            Escreve(lCaixa, "")
            For Each lTecla As Char In "10.5"
                ' WM_CHAR (&H102) goes straight to WndProc for each character, so the box's key
                ' handling sees every keystroke, which setting Text would pass by.
                GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lCaixa, New Object() {Message.Create(lCaixa.Handle, &H102, New IntPtr(AscW(lTecla)), IntPtr.Zero)})
            Next
            Assert.Equal("10,5", lCaixa.Text)
        Next
        ' A product code with a letter after it is looked up by its digits.
        Escreve(lTela.txt_produto, "98019X")
        Foca(lTela.txtNumeroCupom)
        Assert.Equal("Atenção!: Produto não cadastrado.", Telas.Mensagens.Last)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub NotaAbastecimentoDoConveniadoPelaCalculadoraSegueAposAConsultaFechada()
        PostoDeNotas(795)
        Call New CadastroDLL.cCliente With {.Codigo = 795, .RazaoSocial = "FROTA 795", .CodigoConvenio = 795, .GeraNotaAbastecimento = True}.Incluir()
        Call New CadastroDLL.cClienteConveniado With {.CodigoConvenio = 795, .CodigoConveniado = 7951, .Nome = "MOTORISTA 7951"}.Incluir()
        ' Created only when absent, since product 120 may already exist.
        If Not New CadastroDLL.cProduto().LocalizarCodigo(120) Then Call New CadastroDLL.cProduto With {.Codigo = 120, .Nome = "DIESEL 120", .PrecoVenda = 5D}.Incluir()
        Dim lTela As mov_nota_abastecimento = Ativa(Telas.Abre(Of mov_nota_abastecimento)())
        ' The member's product opens the litre calculator: 50,00 sold; the pump-sale lookup is then
        ' closed with Sair, and the note keeps the calculator's item.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            If TypeOf pJanela Is calc_litro Then
                                Escreve(Telas.Controle(pJanela, "txt_total_venda"), "50")
                                Aperta(CType(Telas.Controle(pJanela, "cmd_ok"), Button))
                            End If
                            Return DialogResult.Cancel
                        End Function
        Aperta(lTela.btnNovo)
        Escreve(lTela.txt_cliente, "795")
        Foca(lTela.cboClienteConveniado)
        ' The member is chosen after the focus reaches the combo, so the customer box has been
        ' left first.
        lTela.cboClienteConveniado.SelectedValue = 7951
        Foca(lTela.txt_numero_nota)
        ' The double-click on the product box starts the calculator; the last recorded message
        ' shows that the lookup opened afterwards.
        CliqueDuplo(lTela.txt_produto)
        Assert.Equal("ConsultaAbastecimento", Telas.Mensagens.Last)
        Assert.Equal("120|10,00|50,00", String.Join("|", lTela.cboProduto.SelectedValue, lTela.txt_quantidade.Text, lTela.txt_valor_total.Text))
        Aperta(lTela.btnOk)
        ' Single requires that exactly one note of company 795 was saved, with the calculator's 10
        ' and 50.
        Assert.Equal("10,00|50,00", Ambiente.Consulta("SELECT Quantidade, [Valor Total] FROM Movimento_Nota_Abastecimento WHERE Empresa = 795").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0)).ToString("0.00") & "|" & CDec(r(1)).ToString("0.00")).Single)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BaixaNotaAbastecimentoRecebeAsNotasMarcadasEEstorna()
        sgp_variaveis_globais.gEmpresa = 76
        Call New CadastroDLL.cCliente With {.Codigo = 7761, .RazaoSocial = "FROTA 7761"}.Incluir()
        Call New CadastroDLL.cProduto With {.Codigo = 776, .Nome = "DIESEL 776"}.Incluir()
        Call New CadastroDLL.cTipoRecebimento With {.Codigo = 776, .Nome = "DINHEIRO 776"}.Incluir()
        If Not New CadastroDLL.cLancamentoFinanceiro().LocalizarCodigo(CShort(5)) Then
            Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 5, .Nome = "BAIXA NOTA ABASTECIMENTO", .ContaDebito = "111020001", .ContaCredito = "112040001", .HistoricoPadrao = 7}.Incluir()
        End If
        ' Date, number and value: two open notes of 100 and 50 for the same customer.
        For Each lNota As Object() In {New Object() {#8/2/2031#, 1, 100D}, New Object() {#8/5/2031#, 2, 50D}}
            Call New CadastroDLL.cMovimentoNotaAbastecimento With {.Empresa = 76, .CodigoCliente = 7761, .DataAbastecimento = lNota(0), .NumeroNota = lNota(1), .Ordem = 1, .CodigoProduto2 = 776,
                                                                   .Periodo = "1", .TipoMovimento = 2, .Quantidade = 20D, .ValorTotal = lNota(2), .Origem = "ME"}.Incluir()
        Next
        Dim lTela As MovimentoBaixaNotaAbast = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Aperta(lTela.btnNovo)
        ' The receipt date, then the customer: leaving it lists its open notes from the first one on.
        Escreve(lTela.txtDataRecebimento, "10/08/2031")
        Foca(lTela.cboCliente)
        lTela.cboCliente.SelectedValue = 7761
        Aperta(lTela.btnMarcaTudo)
        ' Moving the current cell recomputes the totals. The range runs from the first open note
        ' to the receipt date, with 2 notes and 100 + 50 = 150.
        lTela.dtgDados.CurrentCell = New DataGridCell(1, 1)
        Assert.Equal("02/08/2031|10/08/2031|2|150,00", String.Join("|", lTela.txtDataInicial.Text, lTela.txtDataFinal.Text, lTela.lblTotalQtd.Text, lTela.lblTotalBruto.Text))
        ' Received in cash, on the receipt tab.
        lTela.TabControl1.SelectedIndex = 1
        Application.DoEvents()
        ' Walks the receipt grid until column 0 holds form 776; column 2 of that row takes the
        ' amount.
        Dim lDinheiro As Integer = Enumerable.Range(0, 99).First(Function(i) CInt(lTela.dtgRecebimento.Item(i, 0)) = 776)
        lTela.dtgRecebimento.Item(lDinheiro, 2) = 150D
        ' Moving the current cell ends the edit, so the amount is committed.
        lTela.dtgRecebimento.CurrentCell = New DataGridCell(lDinheiro, 0)
        Aperta(lTela.btnOk)
        Assert.Equal("Operação Concluída!: Baixa de nota de abastecimento concluída com sucesso!", Telas.Mensagens.Last)
        Dim lBaixas As DataTable = Ambiente.Consulta("SELECT [Valor Pago], [Data da Baixa] FROM Baixa_Nota_Abastecimento WHERE Empresa = 76 ORDER BY [Numero da Nota]")
        ' Each note is paid in full on the receipt date.
        Assert.Equal({"100,00", "50,00"}, lBaixas.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0)).ToString("0.00")))
        Assert.Equal(#8/10/2031#, lBaixas.Rows(0)(1))
        ' Settled notes leave the open table.
        Assert.Equal(0L, Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Nota_Abastecimento WHERE Empresa = 76").Rows(0)(0))
        Dim lFinanceiro As New CadastroDLL.cMovimentoFinanceiro
        Assert.True(lFinanceiro.LocalizarUltimoEspecial(CShort(76), "REC.NOTA"))
        ' The complement comes from the listed range; DadosInterno holds the kind and the
        ' customer.
        Assert.Equal("150,00|REF. A 02/08/2031 A 10/08/2031|REC.NOTA|@|7761|@|", String.Join("|", lFinanceiro.Valor.ToString("0.00"), lFinanceiro.Complemento, lFinanceiro.DadosInterno))
        ' The last receipt shown again, then reversed: the notes are open again.
        Aperta(lTela.btnUltimo)
        ' btnUltimo shows the receipt just saved; Excluir then reverses it.
        Assert.Equal("7761|2|150,00", String.Join("|", lTela.cboCliente.SelectedValue, lTela.lblTotalQtd.Text, lTela.lblTotalRecebido.Text))
        Aperta(lTela.btnExcluir)
        Assert.Equal(2L, Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Nota_Abastecimento WHERE Empresa = 76").Rows(0)(0))
        Assert.Equal(0L, Ambiente.Consulta("SELECT COUNT(*) FROM Baixa_Nota_Abastecimento WHERE Empresa = 76").Rows(0)(0))
        lTela.Close()
    End Sub

    ''' <summary>A voucher of company pEmpresa issued on its screen, dated 10/09/2031: number pNumero,
    ''' 50,00, the employee by code pFuncionario, a document of origin whose issuer's name fills driver
    ''' and payee. The screen is returned.</summary>
    Private Shared Function EmiteVale(ByVal pEmpresa As Short, ByVal pNumero As String, ByVal pFuncionario As String) As movimento_vale_abastecimento_emitido
        Posto(pEmpresa)
        ' Gives the credit account, 211020001, found on the voucher's cash entry.
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = pEmpresa, .NomeIntegracao = "VALE ABASTECIMENTO-EMITIDO", .ContaDebito = "111010001", .ContaCredito = "211020001", .HistoricoPadrao = 5}.Incluir()
        Dim lTela As movimento_vale_abastecimento_emitido = Ativa(Telas.Abre(Of movimento_vale_abastecimento_emitido)())
        Aperta(lTela.btnNovo)
        Escreve(lTela.txtDataEmissao, "10/09/2031")
        ' Index 1 is period 2 in the saved voucher.
        lTela.cboPeriodo.SelectedIndex = 1
        lTela.cboTipoMovimento.SelectedValue = 1S
        lTela.cboIlha.SelectedIndex = 0
        Escreve(lTela.txtNumero, pNumero)
        Escreve(lTela.txtValor, "50")
        Escreve(lTela.txtCodigoFuncionario, pFuncionario)
        Foca(lTela.cboDocumentoOrigem)
        ' Document type 781, created by Posto.
        lTela.cboDocumentoOrigem.SelectedValue = 781S
        Escreve(lTela.txtNumeroOrigem, "CF-" & pNumero)
        Escreve(lTela.txtValorOrigem, "80")
        ' The issuer typed here is what the saved voucher has as both driver and payee.
        Escreve(lTela.txtEmitenteOrigem, "TRANSPORTADORA " & pNumero)
        Escreve(lTela.txtVeiculo, "CAMINHAO")
        Escreve(lTela.txtPlacaLetra, "ABC")
        ' The plate's letters and numbers are saved together as "ABC1234".
        Escreve(lTela.txtPlacaNumero, "1234")
        Aperta(lTela.btnOk)
        Return lTela
    End Function

    <Fact>
    Public Sub ValeAbastecimentoEmitidoLancaOValeNoCaixa()
        Dim lTela As movimento_vale_abastecimento_emitido = EmiteVale(78, "781", "781")
        Dim lVale As New CadastroDLL.cMovValeAbastecimentoEmitido
        Assert.True(lVale.LocalizarCodigo(CShort(78), 781, #9/10/2031#), String.Join(vbLf, Telas.Mensagens))
        ' Period 2 and island 1 come from the indexes chosen; the value is 50, and origin document
        ' 781 is worth 80.
        Assert.Equal("2|1|1|50,00|781|781|80,00|TRANSPORTADORA 781|TRANSPORTADORA 781|ABC1234", String.Join("|", lVale.Periodo, lVale.TipoMovimento, lVale.NumeroIlha, lVale.Valor.ToString("0.00"), lVale.CodigoFuncionario,
                                                                                    lVale.TipoDocumentoOrigem, lVale.ValorDocumentoOrigem.ToString("0.00"), lVale.NomeMotoristaOrigem, lVale.NominalA, lVale.PlacaOrigem))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(78), #9/10/2031#, lVale.NumeroMovimentoCaixa))
        ' The complement holds "TM" with the movement type, "P" with the period, and the
        ' employee's name; DadosInterno starts with "VLABE".
        Assert.Equal("50,00|211020001|TM:1 P:2 POR FRENTISTA 781|VLABE|@|1|@|781|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaCredito, lCaixa.Complemento, lCaixa.DadosInterno))
        lTela.Close()
        ' Its search returns date and number.
        Escolhe("[Nominal a]", "781")(Telas.Abre(Of consulta_vale_abastecimento_emitido)())
        Assert.Equal("10/09/2031|@|781|@|", sgp_variaveis_globais.gString)
    End Sub

    <Fact>
    Public Sub ValeAbastecimentoEmitidoNomeiaOPrimeiroFuncionarioNoCaixa()
        MenuPersonalizado.PreparaGrades()
        ' 780, the first of the list by name.
        EmiteVale(85, "851", "780").Close()
        Dim lVale As New CadastroDLL.cMovValeAbastecimentoEmitido
        Assert.True(lVale.LocalizarCodigo(CShort(85), 851, #9/10/2031#), String.Join(vbLf, Telas.Mensagens))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(85), #9/10/2031#, lVale.NumeroMovimentoCaixa))
        ' The complement names 780 by name, while the other voucher tests use 781.
        Assert.Equal("TM:1 P:2 POR CAIXA 780", lCaixa.Complemento)
    End Sub

    <Fact>
    Public Sub ValeAbastecimentoRecebidoBaixaOValeEmitidoNoCaixa()
        Posto(79)
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 79, .NomeIntegracao = "VALE ABASTECIMENTO-RECEBIDO", .ContaDebito = "211020001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        ' The issued voucher, put in directly: 60,00, period 2, island 1, employee 781.
        Call New CadastroDLL.cMovValeAbastecimentoEmitido With {.Empresa = 79, .Numero = 791, .Data = #10/10/2031#, .Periodo = 2, .TipoMovimento = 1, .Valor = 60D, .CodigoFuncionario = 781, .NumeroIlha = 1,
                                                               .TipoDocumentoOrigem = 781, .NumeroDocumentoOrigem = "CF-791", .ValorDocumentoOrigem = 90D, .NominalA = "MOTORISTA 791", .PlacaOrigem = "XYZ9876"}.Incluir()
        Dim lTela As movimento_vale_abastecimento_recebido = Ativa(Telas.Abre(Of movimento_vale_abastecimento_recebido)())
        Aperta(lTela.cmd_novo)
        ' The number brings the issued voucher.
        Escreve(lTela.txtNumero, "791")
        Escreve(lTela.txtDataRecebimento, "12/10/2031")
        ' lblPlacaLetra shows the plate's first three characters.
        Assert.Equal("10/10/2031|60,00|FRENTISTA 781|CARTA FRETE 781|XYZ", String.Join("|", lTela.lblData.Text, lTela.lblValor.Text, lTela.lblFuncionario.Text, lTela.lblDocumentoOrigem.Text, lTela.lblPlacaLetra.Text))
        lTela.cboPeriodoRecebimento.SelectedIndex = 0
        lTela.cboTipoMovimento.SelectedValue = 1S
        ' The receipt is in period 1 (index 0) on island 2 (index 1).
        lTela.cboIlhaRecebimento.SelectedIndex = 1
        Aperta(lTela.cmd_ok)
        Dim lVale As New CadastroDLL.cMovValeAbastecimentoRecebido
        Assert.True(lVale.LocalizarCodigo(CShort(79), 791, #10/12/2031#), String.Join(vbLf, Telas.Mensagens))
        ' The issue fields stay as issued; the receipt has period 1, type 1 and island 2.
        Assert.Equal("10/10/2031|2|1|60,00|781|1|1|2|781|MOTORISTA 791|XYZ9876", String.Join("|", lVale.Data.ToString("dd/MM/yyyy"), lVale.Periodo, lVale.TipoMovimento, lVale.Valor.ToString("0.00"), lVale.CodigoFuncionario,
                                                                            lVale.PeriodoRecebimento, lVale.TipoMovimentoRecebimento, lVale.NumeroIlhaRecebimento, lVale.TipoDocumentoOrigem, lVale.NominalA, lVale.PlacaOrigem))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(79), #10/12/2031#, lVale.NumeroMovimentoCaixaRecebido))
        ' The debit account comes from the RECEBIDO integration; the complement uses the receipt's
        ' type and period, "TM:1 P:1".
        Assert.Equal("60,00|211020001|TM:1 P:1 POR FRENTISTA 781|VLABR|@|1|@|791|@|", String.Join("|", lCaixa.Valor.ToString("0.00"), lCaixa.NumeroContaDebito, lCaixa.Complemento, lCaixa.DadosInterno))
        ' Ctrl+P on Novo posts the receipts again: the receipt points at its new received entry, typed today.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lTela.cmd_novo, {New KeyPressEventArgs(Chr(16))})
        Assert.True(lVale.LocalizarCodigo(CShort(79), 791, #10/12/2031#))
        Assert.True(lCaixa.LocalizarCodigo(CShort(79), #10/12/2031#, lVale.NumeroMovimentoCaixaRecebido))
        ' A new cash entry: its first five characters are still "VLABR", and its typing date is
        ' today.
        Assert.Equal("VLABR|" & Today.ToString("dd/MM/yyyy"), Left(lCaixa.DadosInterno, 5) & "|" & lCaixa.DataDigitacao.ToString("dd/MM/yyyy"))
        lTela.Close()
        ' Its search returns date of receipt and number.
        Escolhe("[Nominal a]", "791")(Telas.Abre(Of consulta_vale_abastecimento_recebido)())
        Assert.Equal("12/10/2031|@|791|@|", sgp_variaveis_globais.gString)
    End Sub

    <Fact>
    Public Sub EmissaoCartaoCreditoSomaAsVendasEmAbertoDoPeriodo()
        Cartoes()
        Dim lTela As EmissaoCartaoCredito = Telas.Abre(Of EmissaoCartaoCredito)()
        ' The card is picked by its name in the list.
        lTela.cboCartao.SelectedIndex = lTela.cboCartao.FindStringExact("CARTAO 780")
        lTela.rbtDataEmissao.Checked = True
        lTela.txtDataInicial.Text = "01/11/2031"
        lTela.txtDataFinal.Text = "30/11/2031"
        ' One page, two sales, 200 + 100 = 300, and 3,5% of that is 10,5; the sale of 999 and the
        ' settled 400 are left out.
        Assert.Equal("1|2|300|10,5", Imprime(lTela, "Qtd", "Total", "TotalAdm"))
        ' Periods 2 to 5 only.
        lTela.cboPeriodoInicial.SelectedIndex = 1
        Assert.Equal("1|1|100|3,5", Imprime(lTela, "Qtd", "Total", "TotalAdm"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoCartaoCreditoBaixadoSomaAsVendasBaixadas()
        Cartoes()
        Dim lTela As EmissaoCartaoCreditoBaixado = Telas.Abre(Of EmissaoCartaoCreditoBaixado)()
        lTela.rbtDataEmissao.Checked = True
        lTela.txtDataInicial.Text = "01/11/2031"
        lTela.txtDataFinal.Text = "30/11/2031"
        lTela.rbtDetalhado.Checked = True
        ' The detailed listing by issue date: the settled sale of 400 with its 14 of admin.
        Assert.Equal("1|1|400|14", Imprime(lTela, "Qtd", "Total", "TotalAdm"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoCartaoCreditoRecebidoSomaOsRecebimentosDoPeriodo()
        Cartoes()
        Dim lTela As EmissaoCartaoCreditoRecebido = Telas.Abre(Of EmissaoCartaoCreditoRecebido)()
        lTela.txtDataInicial.Text = "01/12/2031"
        lTela.txtDataFinal.Text = "31/12/2031"
        ' The receipt of the following month: 1 receipt, 400 gross and 14 of admin.
        Assert.Equal("1|1|400|14", Imprime(lTela, "Qtd", "Total", "TotalAdm"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoCustodiaChequeListaOsChequesCustodiadosNoPeriodo()
        sgp_variaveis_globais.gEmpresa = 81
        Ambiente.Executa("DELETE FROM Movimento_Cheque WHERE Empresa = 81")
        ' Number, value and custody date. Every cheque was issued in May; 100 and 50,5 went into
        ' custody in May, 10 in June, and 7 never.
        For Each lCheque As String In {"8101, 100, '2031-05-03 00:00:00'", "8102, 50.5, '2031-05-20 00:00:00'", "8103, 10, '2031-06-01 00:00:00'", "8104, 7, NULL"}
            Ambiente.Executa("INSERT INTO Movimento_Cheque (Empresa, [Numero da Conta], [Banco Agencia], [Data de Emissao], [Data do Vencimento], [Numero do Cheque], Valor, [Data da Custodia]) VALUES (81, 810, '8100123', '2031-05-01 00:00:00', '2031-07-01 00:00:00', " & lCheque & ")")
        Next
        Dim lTela As EmissaoCustodiaCheque = Telas.Abre(Of EmissaoCustodiaCheque)()
        lTela.txtDataInicial.Text = "01/05/2031"
        lTela.txtDataFinal.Text = "31/05/2031"
        ' Two pages, and 100 + 50,5 = 150,5 for the cheques put in custody in May.
        Assert.Equal("2|150,5", Imprime(lTela, "Valor"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoNotaAbastecimentoBaixadaSomaOsPagamentosDoPeriodo()
        sgp_variaveis_globais.gEmpresa = 82
        Ambiente.Executa("DELETE FROM Baixa_Nota_Abastecimento WHERE Empresa = 82")
        ' Payments of 100 and 50 in August and 70 in September: 2 fall in August, totalling 150.
        For Each lNota As String In {"1, 100, '2031-08-10 00:00:00'", "2, 50, '2031-08-11 00:00:00'", "3, 70, '2031-09-01 00:00:00'"}
            Ambiente.Executa("INSERT INTO Baixa_Nota_Abastecimento (Empresa, [Codigo do Cliente], [Data do Abastecimento], Ordem, [Codigo do Produto2], Periodo, [Numero da Nota], [Valor Pago], [Data do Pagamento]) VALUES (82, 820, '2031-08-01 00:00:00', 1, 1, 1, " & lNota & ")")
        Next
        Dim lTela As EmissaoNotaAbastecimentoBaixada = Telas.Abre(Of EmissaoNotaAbastecimentoBaixada)()
        lTela.txtDataInicial.Text = "01/08/2031"
        lTela.txtDataFinal.Text = "31/08/2031"
        lTela.cboCliente.SelectedIndex = 0
        Assert.Equal("1|2|150", Imprime(lTela, "Qtd", "Total"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoValeAbastecimentoListaOsValesEmitidosDoPeriodo()
        Posto(83)
        Ambiente.Executa("DELETE FROM Movimento_Vale_Abastecimento_Emitido WHERE Empresa = 83")
        ' 40 and 25 issued in November and 99 in December: 40 + 25 = 65.
        For Each lVale As Object() In {New Object() {831, #11/1/2031#, 781S, 40D}, New Object() {832, #11/2/2031#, 780S, 25D}, New Object() {833, #12/1/2031#, 781S, 99D}}
            Call New CadastroDLL.cMovValeAbastecimentoEmitido With {.Empresa = 83, .Numero = lVale(0), .Data = lVale(1), .Periodo = 1, .CodigoFuncionario = lVale(2), .Valor = lVale(3), .TipoDocumentoOrigem = 781, .NumeroDocumentoOrigem = "123", .ValorDocumentoOrigem = 90D, .NominalA = "MOTORISTA", .VeiculoOrigem = "CAMINHAO", .PlacaOrigem = "ABC1234"}.Incluir()
        Next
        Dim lTela As EmissaoValeAbastecimento = Telas.Abre(Of EmissaoValeAbastecimento)()
        lTela.txtDataInicial.Text = "01/11/2031"
        lTela.txtDataFinal.Text = "30/11/2031"
        Assert.Equal("1|65", Imprime(lTela, "Valor"))
        ' One employee's.
        lTela.cboFuncionario.SelectedIndex = lTela.cboFuncionario.FindStringExact("FRENTISTA 781")
        ' Only employee 781's 40 is left.
        Assert.Equal("1|40", Imprime(lTela, "Valor"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoValeAbastRecebidoListaOsValesRecebidosDoPeriodo()
        Posto(84)
        Ambiente.Executa("DELETE FROM Movimento_Vale_Abastecimento_Recebido WHERE Empresa = 84")
        ' 40 received within November; 25 issued in November but received in December.
        For Each lVale As Object() In {New Object() {841, #11/1/2031#, #11/3/2031#, 40D}, New Object() {842, #11/2/2031#, #12/2/2031#, 25D}}
            Call New CadastroDLL.cMovValeAbastecimentoRecebido With {.Empresa = 84, .Numero = lVale(0), .Data = lVale(1), .DataRecebimento = lVale(2), .Periodo = 1, .PeriodoRecebimento = 1, .CodigoFuncionario = 781, .Valor = lVale(3), .NominalA = "MOTORISTA", .VeiculoOrigem = "CAMINHAO", .PlacaOrigem = "ABC1234"}.Incluir()
        Next
        Dim lTela As EmissaoValeAbastRecebido = Telas.Abre(Of EmissaoValeAbastRecebido)()
        lTela.txtDataInicial.Text = "01/11/2031"
        lTela.txtDataFinal.Text = "30/11/2031"
        ' By receipt date, only the 40 falls in November.
        Assert.Equal("1|40", Imprime(lTela, "Valor"))
        ' By the day they were issued.
        lTela.rbtDataEmissao.Checked = True
        ' By issue date both count: 40 + 25 = 65.
        Assert.Equal("1|65", Imprime(lTela, "Valor"))
        ' By the day and shift received: issued in shift 1, received in shift 2.
        Call New CadastroDLL.cMovValeAbastecimentoRecebido With {.Empresa = 84, .Numero = 9301, .Data = #1/5/2032#, .DataRecebimento = #1/6/2032#, .Periodo = 1, .PeriodoRecebimento = 2, .CodigoFuncionario = 781, .Valor = 7D, .NominalA = "MOTORISTA", .VeiculoOrigem = "CAMINHAO", .PlacaOrigem = "ABC1234"}.Incluir()
        lTela.rbtDataRecebimento.Checked = True
        lTela.txtDataInicial.Text = "01/01/2032"
        lTela.txtDataFinal.Text = "31/01/2032"
        lTela.cboPeriodoInicial.SelectedIndex = 1
        lTela.cboPeriodoFinal.SelectedIndex = 1
        Assert.Equal("1|7", Imprime(lTela, "Valor"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CupomComplementarConvenienciaImprimeAsVendasMarcadasComUmCliqueCada()
        MenuPersonalizado.PreparaGrades()
        sgp_variaveis_globais.gEmpresa = 88
        ' Rate 88 with symbol T01, which each product uses and the coupon prints.
        Ambiente.Executa("INSERT INTO Aliquota VALUES ('ECF001', 88, 'ICMS 18', 'T01', 18)")
        ' Products 881 to 883: quantity sold and price.
        For Each lVenda As Integer() In {New Integer() {881, 2, 3}, New Integer() {882, 3, 5}, New Integer() {883, 1, 4}}
            Ambiente.Executa("INSERT INTO Produto (Codigo, Nome, [Codigo do Grupo], [Codigo da Aliquota], [Preco de Venda], Inativo) VALUES (" & lVenda(0) & ", 'PRODUTO " & lVenda(0) & "', 2, 88, " & lVenda(2) & ", 0)")
            ' Product, quantity and price: 881 at 2 × 3, 882 at 3 × 5 and 883 at 1 × 4; the sales
            ' are dated today.
            Ambiente.Executa("INSERT INTO Movimento_Venda_Conveniencia VALUES (88, 1, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', 1, 'VENDA', " & lVenda(0) - 880 & ", " & lVenda(0) & ", 2, " & lVenda(1) & ", " & lVenda(2) & ", 0, 0)")
        Next
        ' Counts the lines already in the printer file, so the assertion reads only what this test
        ' adds.
        Dim lImpresso As Integer = If(IO.File.Exists("ImpressoraFiscal.txt"), IO.File.ReadAllLines("ImpressoraFiscal.txt").Length, 0)
        Dim lTela As CupomComplementarConveniencia = Telas.Abre(Of CupomComplementarConveniencia)()
        Aperta(lTela.btnOk)
        ' One click on each one's box marks the three sales; Space unmarks the second.
        Telas.Clique(lTela.dtgDados, 0, 0)
        Telas.Clique(lTela.dtgDados, 1, 0)
        Telas.Tecla(lTela, Keys.Space)
        Telas.Clique(lTela.dtgDados, 2, 0)
        Aperta(lTela.btnImprimir)
        lTela.Close()
        ' Skip passes over the earlier lines and one more. 881 and 883 come out, and 2 × 3 + 1 × 4
        ' = 10,00 is charged.
        Assert.Equal({"001 881 PRODUTO 881 T01 2 x 3,00", "002 883 PRODUTO 883 T01 1 x 4,00", "Desconto Percentual 0,00", "Dinheiro 10,00 Obrigado pela preferencia", "FIM DO CUPOM FISCAL"},
                     IO.File.ReadAllLines("ImpressoraFiscal.txt").Skip(lImpresso + 1))
    End Sub

    ''' <summary>A note changed to the number and order of another is not saved, and its cash entry stays as it was.</summary>
    <Fact>
    Public Sub NotaAbastecimentoAlteracaoRecusadaMantemOCaixa()
        PostoDeNotas(778)
        Call New CadastroDLL.cCliente With {.Codigo = 778, .RazaoSocial = "TRANSPORTES 778", .CodigoConvenio = 1, .GeraNotaAbastecimento = True}.Incluir()
        Call New CadastroDLL.cProduto With {.Codigo = 778, .Nome = "OLEO 778", .PrecoVenda = 9D}.Incluir()
        ' Stock price 12,5: 10 units give 125,00.
        Call New CadastroDLL.cEstoque With {.Empresa = 778, .CodigoProduto = 778, .PrecoVenda = 12.5D}.Incluir()
        Dim lTela As mov_nota_abastecimento = Ativa(Telas.Abre(Of mov_nota_abastecimento)())
        ' Notes 1 and 2 of 10 units each; after Ok the next note is open at once.
        Aperta(lTela.btnNovo)
        lTela.cbo_tipo_movimento.SelectedIndex = lTela.cbo_tipo_movimento.FindStringExact("PISTA")
        Escreve(lTela.txt_cliente, "778")
        ' Each pass saves a note, and the screen then opens the next one.
        For Each lNumero As String In {"1", "2"}
            Escreve(lTela.txt_numero_nota, lNumero)
            Escreve(lTela.txt_produto, "778")
            Escreve(lTela.txt_quantidade, "10")
            Foca(lTela.txt_valor_total)
            Aperta(lTela.btnOk)
        Next
        ' Cancelar shows the note last saved, note 2.
        Aperta(lTela.btnCancelar)
        ' Note 2 changed to number 1, order 1 and 20 units.
        Aperta(lTela.btnAlterar)
        Escreve(lTela.txt_numero_nota, "1")
        Escreve(lTela.txtOrdem, "1")
        Escreve(lTela.txt_quantidade, "20")
        Foca(lTela.txt_valor_total)
        Aperta(lTela.btnOk)
        ' The change would clash with note 1's key.
        Assert.Contains("Erro de Verificação!: Não foi possível alterar este registro!", Telas.Mensagens)
        Dim lNota As New CadastroDLL.cMovimentoNotaAbastecimento
        ' Note 2 is still there with order 1, its 10 units, its cash entry of 125,00 and its
        ' document number 2.
        Assert.True(lNota.LocalizarCodigo(CShort(778), 778, #3/9/2026#, 2, CShort(1), 778, "1"))
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarCodigo(CShort(778), #3/9/2026#, lNota.NumeroMovimentoCaixa))
        Assert.Equal("10,00|125,00|2", String.Join("|", lNota.Quantidade.ToString("0.00"), lCaixa.Valor.ToString("0.00"), lCaixa.NumeroDocumento))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CupomComplementarConvenienciaCobraOItemImpressoMesmoSemSeuRegistro()
        MenuPersonalizado.PreparaGrades()
        sgp_variaveis_globais.gEmpresa = 89
        ' ECF 9 of company 89, with code ECF001.
        Ambiente.Executa("INSERT INTO ECF VALUES (89, 9, 'ECF001')")
        Ambiente.Executa("INSERT INTO Aliquota VALUES ('ECF001', 89, 'ICMS 18', 'T01', 18)")
        For Each lVenda As Integer() In {New Integer() {891, 2, 3}, New Integer() {892, 1, 4}}
            Ambiente.Executa("INSERT INTO Produto (Codigo, Nome, [Codigo do Grupo], [Codigo da Aliquota], [Preco de Venda], Inativo) VALUES (" & lVenda(0) & ", 'PRODUTO " & lVenda(0) & "', 2, 89, " & lVenda(2) & ", 0)")
            Ambiente.Executa("INSERT INTO Movimento_Venda_Conveniencia VALUES (89, 1, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', 1, 'VENDA', " & lVenda(0) - 890 & ", " & lVenda(0) & ", 2, " & lVenda(1) & ", " & lVenda(2) & ", 0, 0)")
        Next
        Dim lImpresso As String() = If(IO.File.Exists("ImpressoraFiscal.txt"), IO.File.ReadAllLines("ImpressoraFiscal.txt"), New String() {})
        ' The record of the coupon's first item is already there: its insert fails after the printer sold it.
        Ambiente.Executa("INSERT INTO Movimento_Cupom_Fiscal (Empresa, [Codigo da ECF], [Numero do Cupom], Data, Ordem) VALUES (89, 9, " & lImpresso.Count(Function(l) l.StartsWith("COO:")) + 1 & ", '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', 1)")
        Dim lTela As CupomComplementarConveniencia = Telas.Abre(Of CupomComplementarConveniencia)()
        Aperta(lTela.btnOk)
        Aperta(lTela.btnMarcaTudo)
        Aperta(lTela.btnImprimir)
        lTela.Close()
        ' Both items are printed and 2 × 3 + 1 × 4 = 10,00 is charged, although the first item's
        ' insert failed.
        Assert.Equal({"001 891 PRODUTO 891 T01 2 x 3,00", "002 892 PRODUTO 892 T01 1 x 4,00", "Desconto Percentual 0,00", "Dinheiro 10,00 Obrigado pela preferencia", "FIM DO CUPOM FISCAL"},
                     IO.File.ReadAllLines("ImpressoraFiscal.txt").Skip(lImpresso.Length + 1))
    End Sub

    ''' <summary>Company pEmpresa's card pEmpresa and its sales of 250,00 (issue date, period, number, due date), with
    ''' the financial entry 4 the settlement posts by; the screen opened with a new settlement of March 2031
    ''' filtered and every sale marked, settled on 10/03/2031 at 2% a month of anticipation.</summary>
    Private Shared Function BaixaCartaoMarcada(ByVal pEmpresa As Short, ByVal ParamArray pVendas() As String) As MovimentoBaixaCartao
        sgp_variaveis_globais.gEmpresa = pEmpresa
        ' The card's code is the company's, so each test's card is its own.
        Call New CadastroDLL.cCartaoCredito With {.Codigo = pEmpresa, .Nome = "CARTAO " & pEmpresa, .TaxaCusto = 3.5D, .DiasPrazo = 30}.Incluir()
        If Not New CadastroDLL.cLancamentoFinanceiro().LocalizarCodigo(CShort(4)) Then
            Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 4, .Nome = "RECEBIMENTO DE CARTAO", .ContaDebito = "111020001", .ContaCredito = "112020001", .HistoricoPadrao = 7}.Incluir()
        End If
        For Each lVenda As String In pVendas
            ' Each sale brings its issue date, period, number and due date; the value of 250, card
            ' pEmpresa, type 1, rate 3,5 and island 1 are set here.
            Ambiente.Executa("INSERT INTO Movimento_Cartao_Credito (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento], [Data do Vencimento], Valor, [Codigo do Cartao], [Tipo do Movimento], [Taxa Administrativa], [Numero da Ilha]) VALUES (" & pEmpresa & ", " & lVenda & ", 250, " & pEmpresa & ", 1, 3.5, 1)")
        Next
        Dim lTela As MovimentoBaixaCartao = Ativa(Telas.Abre(Of MovimentoBaixaCartao)())
        Telas.Clica(lTela, "btnNovo")
        ' pEmpresa is a Short, the type of the card codes in the combo.
        lTela.cboCartao.SelectedValue = pEmpresa
        Foca(lTela.txtDataInicial)
        Telas.Digita(lTela, "txtDataInicial", "01/03/2031")
        Telas.Digita(lTela, "txtDataFinal", "31/03/2031")
        Telas.Digita(lTela, "txtDataAntecipacao", "10/03/2031")
        ' 2,00 is the monthly rate of anticipation.
        Telas.Digita(lTela, "txtTaxaAntecipacao", "2,00")
        Aperta(lTela.btnFiltro)
        Aperta(lTela.btnMarcaTudo)
        ' Moving the current cell recomputes the totals of the marked sales.
        lTela.dtgDados.CurrentCell = New DataGridCell(1, 1)
        Return lTela
    End Function

    <Fact>
    Public Sub BaixaCartaoAlteradaGuardaAsTaxasDeAntecipacao()
        Dim lTela As MovimentoBaixaCartao = BaixaCartaoMarcada(531, "'2031-03-02 00:00:00', 1, 1, '2031-04-01 00:00:00'", "'2031-03-05 00:00:00', 2, 2, '2031-04-16 00:00:00'")
        Aperta(lTela.btnOk)
        ' SQLite syntax (GROUP_CONCAT, ||), read directly: each settled row as rate/value,
        ' separated by spaces.
        Const Antecipacao As String = "SELECT GROUP_CONCAT([Taxa da Antecipacao] || '/' || [Valor da Antecipacao], ' ') FROM Baixa_Cartao_Credito WHERE Empresa = 531"
        Dim lAntes As String = CStr(Ambiente.Consulta(Antecipacao).Rows(0)(0))
        ' The sales fall due 22 and 37 days after the settlement: 2% × 22/30 = 1,4667 → 1,47 and
        ' 2% × 37/30 = 2,4667 → 2,47. Applied to 250, these give 3,675 → 3,68 and 6,175 → 6,18.
        Assert.Equal("1.47/3.68 2.47/6.18", lAntes)
        ' The settlement shown again, changed with a click on a row and saved: the anticipation and the net stay.
        Telas.Clica(lTela, "btnUltimo")
        Telas.Clica(lTela, "btnAlterar")
        lTela.dtgDados.CurrentCell = New DataGridCell(0, 5)
        Aperta(lTela.btnOk)
        Assert.Equal("Operação Concluída!: Baixa de cartão de crédito concluída com sucesso!", Telas.Mensagens.Last)
        Assert.Equal(lAntes, CStr(Ambiente.Consulta(Antecipacao).Rows(0)(0)))
        Dim lFinanceiro As New CadastroDLL.cMovimentoFinanceiro
        Assert.True(lFinanceiro.LocalizarUltimoEspecial(CShort(531), "REC.CARTAO"))
        ' 500 − 17,50 of admin − 3,68 − 6,18 of anticipation = 472,64.
        Assert.Equal("472,64", lFinanceiro.Valor.ToString("0.00"))
        lTela.Close()
        ' Its entries go: the kind lookups of FinanceiroTests walk every company.
        Ambiente.Executa("DELETE FROM MovimentoFinanceiro WHERE Empresa = 531")
    End Sub

    <Fact>
    Public Sub BaixaCartaoQueNaoBaixaUmaVendaNaoLancaNada()
        ' The second sale's key is already settled (from before), so it cannot be settled again.
        Ambiente.Executa("INSERT INTO Baixa_Cartao_Credito (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento], [Codigo do Cartao], Valor, [Data da Baixa], [Numero do Movimento do Caixa Baixa]) VALUES (532, '2031-03-05 00:00:00', 2, 2, 532, 250, '2030-01-10 00:00:00', 9)")
        Dim lTela As MovimentoBaixaCartao = BaixaCartaoMarcada(532, "'2031-03-02 00:00:00', 1, 1, '2031-04-01 00:00:00'", "'2031-03-05 00:00:00', 2, 2, '2031-04-16 00:00:00'")
        Aperta(lTela.btnOk)
        lTela.Close()
        Assert.Contains("Erro de Integridade!: Não foi possível baixar o registro de cartão.", Telas.Mensagens)
        ' The whole settlement is undone: there is no financial entry and no receipt.
        Assert.False(New CadastroDLL.cMovimentoFinanceiro().LocalizarUltimoEspecial(CShort(532), "REC.CARTAO"))
        Assert.Equal(0L, Ambiente.Consulta("SELECT COUNT(*) FROM MovimentoRecebimento WHERE Empresa = 532").Rows(0)(0))
        ' Both sales are still open; the one settled row is the one put in above.
        Assert.Equal("2|1", Ambiente.Consulta("SELECT COUNT(*) FROM Movimento_Cartao_Credito WHERE Empresa = 532").Rows(0)(0) & "|" & Ambiente.Consulta("SELECT COUNT(*) FROM Baixa_Cartao_Credito WHERE Empresa = 532").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub BaixaCartaoNovaEstornadaEstornaElaENaoAMostradaAntes()
        Dim lTela As MovimentoBaixaCartao = BaixaCartaoMarcada(534, "'2031-03-02 00:00:00', 1, 1, '2031-04-01 00:00:00'")
        ' The first settlement, of sale 1.
        Aperta(lTela.btnOk)
        lTela.Close()
        ' Opened again it shows that settlement; a new one of the same day is settled, then reversed.
        lTela = BaixaCartaoMarcada(534, "'2031-03-05 00:00:00', 2, 2, '2031-04-16 00:00:00'")
        Aperta(lTela.btnOk)
        ' Excluir right after Ok removes the settlement just saved.
        Telas.Clica(lTela, "btnExcluir")
        lTela.Close()
        ' Sale 1 stays settled and sale 2 is open again; only financial entry 1 remains.
        Assert.Equal("1|2", Ambiente.Consulta("SELECT [Numero do Lancamento] FROM Baixa_Cartao_Credito WHERE Empresa = 534").Rows(0)(0) & "|" & Ambiente.Consulta("SELECT [Numero do Lancamento] FROM Movimento_Cartao_Credito WHERE Empresa = 534").Rows(0)(0))
        Assert.Equal("1", String.Join(",", Ambiente.Consulta("SELECT [Numero do Movimento] FROM MovimentoFinanceiro WHERE Empresa = 534").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        ' The company's financial entries are removed, as in the altered-settlement test.
        Ambiente.Executa("DELETE FROM MovimentoFinanceiro WHERE Empresa = 534")
    End Sub

    ''' <summary>Company pEmpresa's customer pEmpresa with open notes of 100,00 (02/08/2031) and 50,00
    ''' (05/08/2031), paid in cash (form pEmpresa) or by cheque (form pEmpresa + 1).</summary>
    Private Shared Sub NotasDoCliente(ByVal pEmpresa As Short)
        sgp_variaveis_globais.gEmpresa = pEmpresa
        Call New CadastroDLL.cCliente With {.Codigo = pEmpresa, .RazaoSocial = "FROTA " & pEmpresa}.Incluir()
        Call New CadastroDLL.cProduto With {.Codigo = pEmpresa, .Nome = "DIESEL " & pEmpresa}.Incluir()
        Call New CadastroDLL.cTipoRecebimento With {.Codigo = pEmpresa, .Nome = "DINHEIRO " & pEmpresa}.Incluir()
        ' pEmpresa + 1S keeps the sum a Short.
        Call New CadastroDLL.cTipoRecebimento With {.Codigo = pEmpresa + 1S, .Nome = "CHEQUE " & pEmpresa}.Incluir()
        If Not New CadastroDLL.cLancamentoFinanceiro().LocalizarCodigo(CShort(5)) Then
            Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 5, .Nome = "BAIXA NOTA ABASTECIMENTO", .ContaDebito = "111020001", .ContaCredito = "112040001", .HistoricoPadrao = 7}.Incluir()
        End If
        For Each lNota As Object() In {New Object() {#8/2/2031#, 1, 100D}, New Object() {#8/5/2031#, 2, 50D}}
            Call New CadastroDLL.cMovimentoNotaAbastecimento With {.Empresa = pEmpresa, .CodigoCliente = pEmpresa, .DataAbastecimento = lNota(0), .NumeroNota = lNota(1), .Ordem = 1,
                                                                   .CodigoProduto2 = pEmpresa, .Periodo = "1", .TipoMovimento = 2, .Quantidade = 10D, .ValorTotal = lNota(2), .Origem = "ME"}.Incluir()
        Next
    End Sub

    ''' <summary>A new receipt on 10/08/2031 of customer pCliente, whose open notes are listed (none checked).</summary>
    Private Shared Sub Recebe(ByVal pTela As MovimentoBaixaNotaAbast, ByVal pCliente As Integer)
        Aperta(pTela.btnNovo)
        Escreve(pTela.txtDataRecebimento, "10/08/2031")
        Foca(pTela.cboCliente)
        pTela.cboCliente.SelectedValue = pCliente
        ' Moving into the grid leaves the customer combo, which lists the customer's open notes.
        Foca(pTela.dtgDados)
    End Sub

    ''' <summary>Checks every note listed and types pValor for payment form pForma on the receipt tab.</summary>
    Private Shared Sub Paga(ByVal pTela As MovimentoBaixaNotaAbast, ByVal pForma As Integer, ByVal pValor As Decimal)
        Aperta(pTela.btnMarcaTudo)
        ' Moving the current cell recomputes the totals before the receipt tab is opened.
        pTela.dtgDados.CurrentCell = New DataGridCell(1, 1)
        pTela.TabControl1.SelectedIndex = 1
        Application.DoEvents()
        ' Walks the receipt grid until column 0 holds pForma; column 2 takes the amount, and
        ' moving the current cell commits it.
        Dim lLinha As Integer = Enumerable.Range(0, 9999).First(Function(i) CInt(pTela.dtgRecebimento.Item(i, 0)) = pForma)
        pTela.dtgRecebimento.Item(lLinha, 2) = pValor
        pTela.dtgRecebimento.CurrentCell = New DataGridCell(lLinha, 0)
    End Sub

    ''' <summary>A receipt paid in cash and by cheque, changed on a new screen to cash alone: both of its
    ''' financial entries give way to the new one, which keeps the receipt's typing stamp.</summary>
    <Fact>
    Public Sub BaixaNotaAbastecimentoEmDuasFormasAlteradaTrocaOsDoisLancamentos()
        NotasDoCliente(9771)
        Dim lTela As MovimentoBaixaNotaAbast = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Recebe(lTela, 9771)
        ' 100 in cash and 50 by cheque, with one financial entry per form.
        Paga(lTela, 9771, 100D)
        Paga(lTela, 9772, 50D)
        Aperta(lTela.btnOk)
        lTela.Close()
        ' The value, typing date and typing time of each entry, newest first.
        Dim lLinhas As Func(Of String()) = Function() Ambiente.Consulta("SELECT Valor, [Data da Digitacao], [Hora da Digitacao] FROM MovimentoFinanceiro WHERE Empresa = 9771 ORDER BY [Numero do Movimento] DESC").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0)).ToString("0.00") & "|" & r(1).ToString & "|" & r(2).ToString).ToArray()
        Dim lAntes As String() = lLinhas()
        Assert.Equal(2, lAntes.Length)
        ' The screen opens on that receipt; changed, its payment grid is laid out again.
        lTela = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Aperta(lTela.btnAlterar)
        Paga(lTela, 9771, 150D)
        Aperta(lTela.btnOk)
        Assert.Equal("Operação Concluída!: Baixa de nota de abastecimento concluída com sucesso!", Telas.Mensagens.Last)
        ' A single entry of 150,00, with the date and time of the newest old entry.
        Assert.Equal({"150,00" & lAntes(0).Substring(lAntes(0).IndexOf("|"))}, lLinhas())
        lTela.Close()
        ' The company's financial entries are removed, as in the card tests.
        Ambiente.Executa("DELETE FROM MovimentoFinanceiro WHERE Empresa = 9771")
    End Sub

    ''' <summary>OK with no note checked, or with the end date cleared after the notes were listed, asks
    ''' again and posts nothing.</summary>
    <Fact>
    Public Sub BaixaNotaAbastecimentoSemNotaOuSemDataNaoGrava()
        NotasDoCliente(9773)
        Dim lTela As MovimentoBaixaNotaAbast = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Recebe(lTela, 9773)
        ' Nothing is ticked yet.
        Aperta(lTela.btnOk)
        Assert.Equal("Atenção!: Selecione ao menos uma nota para baixar.", Telas.Mensagens.Last)
        Paga(lTela, 9773, 150D)
        ' Cleared after the listing, so the end-date check runs at Ok.
        Escreve(lTela.txtDataFinal, "")
        Aperta(lTela.btnOk)
        Assert.Equal("Data Inválida!: Informe uma data final válida!", Telas.Mensagens.Last)
        ' One query adds both counts: neither a financial entry nor a receipt was written.
        Assert.Equal(0L, Ambiente.Consulta("SELECT (SELECT COUNT(*) FROM MovimentoFinanceiro WHERE Empresa = 9773) + (SELECT COUNT(*) FROM MovimentoRecebimento WHERE Empresa = 9773)").Rows(0)(0))
        lTela.Close()
    End Sub

    ''' <summary>A receipt changed while its financial entry cannot be deleted (held elsewhere): the
    ''' change stops, and no new entry is posted beside the old one.</summary>
    <Fact>
    Public Sub BaixaNotaAbastecimentoAlteradaSemExcluirOAntigoPara()
        NotasDoCliente(9775)
        Dim lTela As MovimentoBaixaNotaAbast = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Recebe(lTela, 9775)
        Paga(lTela, 9775, 150D)
        Aperta(lTela.btnOk)
        lTela.Close()
        ' An SQLite trigger makes any delete of a financial row of company 9775 abort, so the
        ' receipt's old entry cannot be removed.
        Ambiente.Executa("CREATE TRIGGER Retem9775 BEFORE DELETE ON MovimentoFinanceiro WHEN OLD.Empresa = 9775 BEGIN SELECT RAISE(ABORT, 'em uso'); END")
        lTela = Ativa(Telas.Abre(Of MovimentoBaixaNotaAbast)())
        Try
            Aperta(lTela.btnAlterar)
            Paga(lTela, 9775, 150D)
            Aperta(lTela.btnOk)
            Assert.Contains("Erro de Integridade!: Não foi possível excluir o registro financeiro!", Telas.Mensagens)
            ' The old entry is the only one: the change did not post a second.
            Assert.Equal(1L, Ambiente.Consulta("SELECT COUNT(*) FROM MovimentoFinanceiro WHERE Empresa = 9775").Rows(0)(0))
        Finally
            ' Dropped before the cleanup delete, which the trigger would refuse.
            Ambiente.Executa("DROP TRIGGER Retem9775")
            Ambiente.Executa("DELETE FROM MovimentoFinanceiro WHERE Empresa = 9775")
            lTela.Close()
        End Try
    End Sub

End Class
