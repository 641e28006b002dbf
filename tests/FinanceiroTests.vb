''' <summary>Finance and banking: chart of accounts, kinds of entry, histories, bank accounts, the
''' financial and bank movements and the holders' balances, bills to pay and paid, vouchers of
''' advance credit.</summary>
Public Class FinanceiroTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so Ambiente.Prepara runs before
    ''' every test method here.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>
    ''' Builds an unsaved chart-of-accounts row. The group is the first five characters of the code,
    ''' and the type is "A" for a 9-character code and "S" otherwise. So "112030001" gives group
    ''' "11203" and type "A", while "11203" gives group "11203" and type "S".
    ''' </summary>
    Private Shared Function NovaConta(ByVal pEmpresa As Short, ByVal pCodigo As String, ByVal pNome As String, ByVal pReduzida As Short) As CadastroDLL.cPlanoConta
        Return New CadastroDLL.cPlanoConta With {.Empresa = pEmpresa, .Codigo = pCodigo, .Nome = pNome, .CodigoGrupo = Left(pCodigo, 5),
                                                 .TipoConta = If(pCodigo.Length = 9, "A", "S"), .ContaReduzida = pReduzida}
    End Function

    ''' <summary>
    ''' Builds an unsaved financial movement with number 1, period 1, a typing date equal to the
    ''' movement date and a typing time of 10:00. The change date and time are the midnight value of
    ''' CDate("00:00:00"). The number 1 is only a starting value:
    ''' MovimentoFinanceiroNumeradoPorEmpresaEData expects Incluir to replace it.
    ''' </summary>
    Private Shared Function NovoMovimento(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pValor As Decimal, ByVal pDebito As String,
                                          ByVal pCredito As String, ByVal pPortador As Short, ByVal pDadosInterno As String) As CadastroDLL.cMovimentoFinanceiro
        Return New CadastroDLL.cMovimentoFinanceiro With {.Empresa = pEmpresa, .Data = pData, .NumeroMovimento = 1, .Valor = pValor,
                                                          .NumeroContaDebito = pDebito, .NumeroContaCredito = pCredito, .CodigoPortador = pPortador,
                                                          .Periodo = 1, .DadosInterno = pDadosInterno, .DataDigitacao = pData,
                                                          .HoraDigitacao = CDate("10:00:00"), .DataAlteracao = CDate("00:00:00"), .HoraAlteracao = CDate("00:00:00")}
    End Function

    <Fact>
    Public Sub PlanoDeContasPorEmpresaCodigoNomeEProximasContas()
        ' Company 901 gets a group row with short number 0 and three 9-digit accounts with short
        ' numbers 5, 7 and 8. Company 902 gets one account under the same code as 901's card
        ' account.
        For Each lConta As CadastroDLL.cPlanoConta In {NovaConta(901, "11203", "CREDITOS", 0), NovaConta(901, "111010001", "CAIXA", 5),
                                                       NovaConta(901, "112030001", "CARTAO", 7), NovaConta(901, "112030002", "CHEQUE", 8),
                                                       NovaConta(902, "112030001", "CARTAO DA FILIAL", 3)}
            Assert.True(lConta.Incluir())
        Next
        Dim lPlano As New CadastroDLL.cPlanoConta
        ' The same code exists in both companies, so finding the branch's name shows the lookup is
        ' keyed by company as well as code.
        Assert.True(lPlano.LocalizarCodigo(902S, "112030001"))
        Assert.Equal("CARTAO DA FILIAL", lPlano.Nome)
        Assert.True(lPlano.LocalizarNome(901S, "CHEQUE"))
        Assert.Equal("112030002", lPlano.Codigo)
        ' Name lookups are scoped by company: "CHEQUE" exists only in 901.
        Assert.False(lPlano.LocalizarNome(902S, "CHEQUE"))
        ' Codes compare as text, so "111010001" < "11203" < "112030001" < "112030002", and the
        ' last row of 901 is the cheque account.
        Assert.True(lPlano.LocalizarUltimo(901S))
        Assert.Equal("112030002", lPlano.Codigo)
        ' The short number comes from the screen's text box.
        Assert.True(lPlano.LocalizarContaReduzida(901S, "5"))
        Assert.Equal("CAIXA", lPlano.Nome)
        ' The next account of a group follows its highest 9-digit account; an empty group starts at 0001.
        Assert.Equal("112030003", lPlano.ProximaConta(901S, "11203"))
        Assert.Equal("461010001", lPlano.ProximaConta(901S, "46101"))
        ' The highest short number in company 901 is 8, so the next one is 9.
        Assert.Equal(9S, lPlano.ProximaContaReduzida(901S))
        ' MontaDS names its table "Plano_Conta". Company 901 holds the group row plus three
        ' accounts, four rows in all, while 902's row is filtered out.
        Assert.Equal(4, lPlano.MontaDS("SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = 901 ORDER BY Codigo").Tables("Plano_Conta").Rows.Count)
    End Sub

    <Fact>
    Public Sub PlanoDeContasCopiadoAlteradoEExcluidoPorEmpresa()
        ' Company 905 gets a group and one account; company 906 starts empty and receives the
        ' copy.
        Assert.True(NovaConta(905, "46101", "DESCONTOS", 0).Incluir())
        Assert.True(NovaConta(905, "461010001", "DESCONTO CARTAO", 4).Incluir())
        Dim lPlano As New CadastroDLL.cPlanoConta
        ' The copy keeps each row's short number, as the check for 4 below shows.
        Assert.True(lPlano.IncluiDeOutraEmpresa(905S, 906S))
        Assert.True(lPlano.LocalizarCodigo(906S, "461010001"))
        Assert.Equal(4S, lPlano.ContaReduzida)
        ' Company 907 has no accounts, so there is nothing to copy and the call returns False.
        Assert.False(lPlano.IncluiDeOutraEmpresa(907S, 908S))
        ' A change is written over the row of the old code, in that company only.
        lPlano.Codigo = "461010009"
        Assert.True(lPlano.Alterar(906S, "461010001"))
        Assert.False(lPlano.LocalizarCodigo(906S, "461010001"))
        Assert.True(lPlano.LocalizarCodigo(906S, "461010009"))
        Assert.True(lPlano.LocalizarCodigo(905S, "461010001"))
        ' Deleting the group row of 905 leaves the copied group in 906, so deletion is keyed by
        ' company and code.
        Assert.True(lPlano.Excluir(905S, "46101"))
        Assert.False(lPlano.LocalizarCodigo(905S, "46101"))
        Assert.True(lPlano.LocalizarCodigo(906S, "46101"))
    End Sub

    <Fact>
    Public Sub HistoricoNavegaPelaChaveEAlteraEExcluiPorEmpresaECodigo()
        ' There are two histories in 911 and one in 912, and 912's uses the same code 1 as 911's
        ' first. The navigation below therefore has to cross the company boundary.
        Call New CadastroDLL.cHistorico With {.Empresa = 911, .Codigo = 1, .Natureza = "C", .Nome = "DEPOSITO"}.Incluir()
        Call New CadastroDLL.cHistorico With {.Empresa = 911, .Codigo = 2, .Natureza = "D", .Nome = "SAQUE"}.Incluir()
        Call New CadastroDLL.cHistorico With {.Empresa = 912, .Codigo = 1, .Natureza = "D", .Nome = "TARIFA"}.Incluir()
        Dim lHistorico As New CadastroDLL.cHistorico
        Assert.True(lHistorico.LocalizarUltimo(911S))
        Assert.Equal("SAQUE", lHistorico.Nome)
        ' Stepping back from the last history of 911 reaches code 1, and a further step back finds
        ' nothing.
        Assert.True(lHistorico.LocalizarAnterior())
        Assert.Equal("DEPOSITO", lHistorico.Nome)
        Assert.False(lHistorico.LocalizarAnterior())
        ' The argument-free navigation walks the key (company, code) across companies. From 911/2
        ' the next row is 912/1, and after that there is none.
        Assert.True(lHistorico.LocalizarPrimeiro())
        Assert.True(lHistorico.LocalizarProximo())
        Assert.Equal("SAQUE", lHistorico.Nome)
        Assert.True(lHistorico.LocalizarProximo())
        Assert.Equal(912S, lHistorico.Empresa)
        Assert.False(lHistorico.LocalizarProximo())
        ' Name lookups are scoped by company.
        Assert.False(lHistorico.LocalizarNome(911S, "TARIFA"))
        Assert.True(lHistorico.LocalizarNome(912S, "TARIFA"))
        ' lHistorico holds 912/1 from the name lookup; only its nature changes before it is
        ' written back under that key.
        lHistorico.Natureza = "C"
        Assert.True(lHistorico.Alterar(912S, 1))
        Assert.True(lHistorico.LocalizarCodigo(912S, 1S))
        Assert.Equal("C", lHistorico.Natureza)
        ' After 911/1 is deleted the company still has code 2, so LocalizarUltimo for 911 keeps
        ' finding a row.
        Assert.True(lHistorico.Excluir(911S, 1))
        Assert.False(lHistorico.LocalizarCodigo(911S, 1S))
        Assert.True(lHistorico.LocalizarUltimo(911S))
    End Sub

    <Fact>
    Public Sub ContaBancariaPorEmpresaENumeroEBancosDaLista()
        ' Both bank accounts below refer to this bank by code 901, and the bank list at the end is
        ' expected to include it.
        Assert.True(New CadastroDLL.cBanco With {.Codigo = 901, .Nome = "BANCO DE TESTE"}.Incluir())
        Call New CadastroDLL.cContaBancaria With {.Empresa = 901, .Codigo = "7", .Nome = "MOVIMENTO", .Banco = 901, .Agencia = "0012"}.Incluir()
        Call New CadastroDLL.cContaBancaria With {.Empresa = 901, .Codigo = "12345", .Nome = "APLICACAO", .Banco = 901, .Agencia = "0012"}.Incluir()
        Dim lConta As New CadastroDLL.cContaBancaria
        ' The number is text: "7" sorts after "12345".
        Assert.True(lConta.LocalizarUltimo(901S))
        Assert.Equal("MOVIMENTO", lConta.Nome)
        Assert.True(lConta.LocalizarNome(901S, "APLICACAO"))
        Assert.Equal("12345", lConta.Codigo)
        ' Name lookups are scoped by company: 902 has no such account.
        Assert.False(lConta.LocalizarNome(902S, "APLICACAO"))
        Assert.True(lConta.Excluir(901S, "7"))
        Assert.False(lConta.LocalizarCodigo(901S, "7"))
        ' MontaDS names its table "Bancos". Only the presence of this bank is checked, not the row
        ' count.
        Dim lBancos As DataTable = New CadastroDLL.cBanco().MontaDS("SELECT Codigo, Nome FROM Bancos ORDER BY Nome").Tables("Bancos")
        Assert.Contains(lBancos.Rows.Cast(Of DataRow)(), Function(r) r("Nome").ToString = "BANCO DE TESTE")
    End Sub

    <Fact>
    Public Sub LancamentoFinanceiroEPadraoPorCodigoENome()
        Dim lLancamento As New CadastroDLL.cLancamentoFinanceiro
        ' ProximoCodigo takes no company argument, and inserting under the code it returns moves
        ' it up by one.
        Dim lProximo As Short = lLancamento.ProximoCodigo()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = lProximo, .Nome = "DEPOSITO BANCARIO", .ContaDebito = "111020001", .ContaCredito = "111010001",
                                                         .CodigoPrograma = 200, .InformaNumeroDocumento = True, .HistoricoPadrao = 6}.Incluir()
        Assert.Equal(lProximo + 1S, lLancamento.ProximoCodigo())
        Assert.True(lLancamento.LocalizarNome("DEPOSITO BANCARIO"))
        Assert.Equal(lProximo, lLancamento.Codigo)
        Assert.True(lLancamento.InformaNumeroDocumento)
        ' InformaComplemento is left unset at insert and reads back False.
        Assert.False(lLancamento.InformaComplemento)
        Assert.Equal(6S, lLancamento.HistoricoPadrao)
        ' Only the credit account changes; Alterar writes the loaded row back under its code.
        lLancamento.ContaCredito = "111010002"
        Assert.True(lLancamento.Alterar(lProximo))
        Assert.True(lLancamento.LocalizarCodigo(lProximo))
        Assert.Equal("111010002", lLancamento.ContaCredito)
        Assert.True(lLancamento.Excluir(lProximo))
        Assert.False(lLancamento.LocalizarCodigo(lProximo))
        ' The same standard code 30 is used in two companies, so lookups by code and by name both
        ' carry the company.
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = 901, .Codigo = 30, .Nome = "CARTA FRETE", .InformaComplemento = True}.Incluir()
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = 902, .Codigo = 30, .Nome = "VALE"}.Incluir()
        Dim lPadrao As New CadastroDLL.cLancamentoPadrao
        Assert.True(lPadrao.LocalizarCodigo(902S, 30S))
        Assert.Equal("VALE", lPadrao.Nome)
        Assert.True(lPadrao.LocalizarNome(901, "CARTA FRETE"))
        Assert.True(lPadrao.InformaComplemento)
        Assert.False(lPadrao.LocalizarNome(902, "CARTA FRETE"))
    End Sub

    <Fact>
    Public Sub MovimentoFinanceiroNumeradoPorEmpresaEData()
        Dim lMovimento As CadastroDLL.cMovimentoFinanceiro
        For Each lChave As Object() In {New Object() {901S, #3/10/2026#, 1}, New Object() {901S, #3/10/2026#, 2},
                                        New Object() {901S, #3/11/2026#, 1}, New Object() {902S, #3/10/2026#, 1}}
            ' Each array holds company, date and expected number, and the value is 10 times the
            ' expected number. The rows are therefore worth 10, 20, 10 and 10. The Object elements
            ' are converted on assignment.
            lMovimento = NovoMovimento(lChave(0), lChave(1), 10D * lChave(2), "111010001", "311010001", 1, "OUT.MOV.FIN.|@|")
            Assert.True(lMovimento.Incluir())
            ' Incluir numbers each movement within its company and date. The second 901 row on
            ' March 10 gets 2, while March 11 and company 902 restart at 1.
            Assert.Equal(lChave(2), lMovimento.NumeroMovimento)
        Next
        lMovimento = New CadastroDLL.cMovimentoFinanceiro
        ' Row 901 / March 10 / number 2 is the one worth 20.
        Assert.True(lMovimento.LocalizarCodigo(901S, #3/10/2026#, 2))
        Assert.Equal(20D, lMovimento.Valor)
        Assert.True(lMovimento.LocalizarPrimeiro(901S, #3/10/2026#))
        Assert.Equal(1, lMovimento.NumeroMovimento)
        Assert.True(lMovimento.LocalizarUltimo(901S, #3/10/2026#))
        Assert.Equal(2, lMovimento.NumeroMovimento)
        ' From the last movement of March 10 the next row is on March 11, so stepping forward
        ' crosses dates within the company.
        Assert.True(lMovimento.LocalizarProximo())
        Assert.Equal(#3/11/2026#, lMovimento.Data)
        ' No movement exists on March 12, so there is no last one to find.
        Assert.False(lMovimento.LocalizarUltimo(901S, #3/12/2026#))
        ' The screens pass the date as the text of their date field.
        Assert.True(lMovimento.Excluir(901S, "10/03/2026", 1))
        ' The date text is day first, so movement 1 of March 10 was deleted and number 2 is now
        ' the first of that day.
        Assert.True(lMovimento.LocalizarPrimeiro(901S, #3/10/2026#))
        Assert.Equal(2, lMovimento.NumeroMovimento)
    End Sub

    <Fact>
    Public Sub MovimentoFinanceiroEspecialPeloTipoDoLancamento()
        ' The checks below expect the "REC.CARTAOX" row worth 400 never to match "REC.CARTAO", so
        ' a kind is not matched as a mere prefix.
        Call NovoMovimento(903, #4/1/2026#, 100D, "111010001", "112030001", 1, "REC.CARTAO|@|4|@|").Incluir()
        Call NovoMovimento(903, #4/1/2026#, 200D, "111010001", "112040001", 1, "REC.NOTA|@|55|@|").Incluir()
        Call NovoMovimento(903, #4/2/2026#, 300D, "111010001", "112030001", 1, "REC.CARTAO|@|5|@|").Incluir()
        Call NovoMovimento(903, #4/3/2026#, 400D, "111010001", "112030001", 1, "REC.CARTAOX|@|").Incluir()
        Dim lMovimento As New CadastroDLL.cMovimentoFinanceiro
        ' The last card row of 903 is the one of April 2 worth 300, not the later row worth 400.
        Assert.True(lMovimento.LocalizarUltimoEspecial(903S, "REC.CARTAO"))
        Assert.Equal(300D, lMovimento.Valor)
        ' Stepping back skips the note row and reaches the card row of April 1 worth 100; nothing
        ' earlier matches.
        Assert.True(lMovimento.LocalizarAnteriorEspecial("REC.CARTAO"))
        Assert.Equal(100D, lMovimento.Valor)
        Assert.False(lMovimento.LocalizarAnteriorEspecial("REC.CARTAO"))
        ' The note row was the second movement inserted on April 1, so it carries number 2, and no
        ' later note row exists.
        Assert.True(lMovimento.LocalizarPrimeiroEspecial("REC.NOTA"))
        Assert.Equal(2, lMovimento.NumeroMovimento)
        Assert.False(lMovimento.LocalizarProximoEspecial("REC.NOTA"))
        ' Moving forward from the first card row skips the note row and lands on April 2. The
        ' non-matching April 3 row then ends the walk.
        Assert.True(lMovimento.LocalizarPrimeiroEspecial("REC.CARTAO"))
        Assert.True(lMovimento.LocalizarProximoEspecial("REC.CARTAO"))
        Assert.Equal(#4/2/2026#, lMovimento.Data)
        Assert.False(lMovimento.LocalizarProximoEspecial("REC.CARTAO"))
        ' Company 904 has no card rows.
        Assert.False(lMovimento.LocalizarUltimoEspecial(904S, "REC.CARTAO"))
    End Sub

    <Fact>
    Public Sub SaldoDoPortadorPelaContaContabil()
        ' The holder belongs to company 0 and is tied to account 111010009. The balance below
        ' compares that account against the movements' debit and credit accounts.
        Dim lPortador As New CadastroDLL.cPortadorFinanceiro With {.Codigo = 990, .Nome = "CAIXA DE TESTE", .Empresa = 0, .NumeroContaContabil = "111010009"}
        Assert.True(lPortador.Incluir())
        ' NovoCodigo is expected to give one past the holder just inserted.
        Assert.Equal(991S, lPortador.NovoCodigo())
        ' In when debited to the holder's account, out when credited, both when it is neither.
        Call NovoMovimento(904, #5/4/2026#, 100D, "111010009", "311010001", 990, "").Incluir()
        Call NovoMovimento(904, #5/4/2026#, 30D, "411010001", "111010009", 990, "").Incluir()
        Call NovoMovimento(904, #5/5/2026#, 50D, "411010001", "311010001", 990, "").Incluir()
        Call NovoMovimento(904, #5/5/2026#, 70D, "111010009", "311010001", 991, "").Incluir()
        Call NovoMovimento(905, #5/5/2026#, 80D, "111010009", "311010001", 990, "").Incluir()
        Dim lMovimento As New CadastroDLL.cMovimentoFinanceiro
        ' For company 904 and holder 990: +100 debited, −30 credited, and the 50 row touches
        ' neither account, giving 70. The 70 row of holder 991 and the 80 row of company 905 are
        ' left out.
        Assert.Equal(70D, lMovimento.RecalculaSaldo(904S, 990S))
        Assert.Equal(80D, lMovimento.RecalculaSaldo(905S, 990S))
        ' Company 906 has no movements, so the balance is 0.
        Assert.Equal(0D, lMovimento.RecalculaSaldo(906S, 990S))
    End Sub

    <Fact>
    Public Sub MovimentoBancarioNumeradoPorPortadorEDataComSaldo()
        Dim lBancario As CadastroDLL.cMovimentoBancario
        For Each lDados As Object() In {New Object() {920S, #6/1/2026#, "C", 500D, 1}, New Object() {920S, #6/1/2026#, "D", 120D, 2},
                                        New Object() {920S, #6/2/2026#, "D", 30D, 1}, New Object() {921S, #6/3/2026#, "C", 90D, 1}}
            ' Each row carries holder, date, debit/credit flag, value and expected number. Incluir
            ' numbers within holder and date, so holder 920 gets 1 and 2 on June 1 and 1 on June
            ' 2.
            lBancario = New CadastroDLL.cMovimentoBancario With {.Empresa = 901, .CodigoPortador = lDados(0), .Data = lDados(1), .DebitoouCredito = lDados(2),
                                                                 .Valor = lDados(3), .NumeroMovimento = 1, .CodigoHistorico = 6, .CodigoPortadorOrigem = 1}
            Assert.True(lBancario.Incluir())
            Assert.Equal(lDados(4), lBancario.NumeroMovimento)
        Next
        lBancario = New CadastroDLL.cMovimentoBancario
        ' Holder 920 has a 500 credit, a 120 debit and a 30 debit, giving 350. Holder 921 has only
        ' its 90 credit.
        Assert.Equal(350D, lBancario.RecalculaSaldo(901S, 920S))
        Assert.Equal(90D, lBancario.RecalculaSaldo(901S, 921S))
        ' LocalizarUltimoGeral takes no holder, so the last row of 901 belongs to the higher
        ' holder 921.
        Assert.True(lBancario.LocalizarUltimoGeral(901S))
        Assert.Equal(921S, lBancario.CodigoPortador)
        Assert.True(lBancario.LocalizarPrimeiro(901S, 920S))
        Assert.Equal(500D, lBancario.Valor)
        ' Within holder 920 the next row follows the number on June 1: 500 and then 120.
        Assert.True(lBancario.LocalizarProximo())
        Assert.Equal(120D, lBancario.Valor)
        Assert.True(lBancario.LocalizarUltimo(901S, 920S))
        Assert.Equal(#6/2/2026#, lBancario.Data)
        ' The financial movement's number is stored back on the bank row under the same key.
        lBancario.NumeroMovimentoFinanceiro = 44
        ' The key (company, holder, date, number) locates the June 2 row; only the financial
        ' movement number changes.
        Assert.True(lBancario.Alterar(901S, 920S, #6/2/2026#, 1))
        Assert.True(lBancario.LocalizarRegistro(901S, 920S, #6/2/2026#, 1))
        Assert.Equal(44, lBancario.NumeroMovimentoFinanceiro)
        ' The date text is day first, so this deletes June 1 number 2, the 120 debit, leaving 500
        ' − 30 = 470.
        Assert.True(lBancario.Excluir(901S, 920S, "01/06/2026", 2))
        Assert.False(lBancario.LocalizarRegistro(901S, 920S, #6/1/2026#, 2))
        Assert.Equal(470D, lBancario.RecalculaSaldo(901S, 920S))
    End Sub

    <Fact>
    Public Sub ContaPagaEAPagarDoFornecedorPelaUltimaEmissao()
        ' Supplier 77 gets two bills in 901 with different issue dates, plus a later one in 902
        ' that must not count.
        Call New CadastroDLL.cMovimentoContaPagar With {.Empresa = 901, .Registro = 5001, .CodigoFornecedor = 77, .DataEmissao = #2/1/2026#, .CodigoConta = 3}.Incluir()
        Call New CadastroDLL.cMovimentoContaPagar With {.Empresa = 901, .Registro = 5002, .CodigoFornecedor = 77, .DataEmissao = #2/15/2026#, .CodigoConta = 4}.Incluir()
        Call New CadastroDLL.cMovimentoContaPagar With {.Empresa = 902, .Registro = 5003, .CodigoFornecedor = 77, .DataEmissao = #2/20/2026#, .CodigoConta = 5}.Incluir()
        Dim lPagar As New CadastroDLL.cMovimentoContaPagar
        ' The latest issue in 901 is February 15, with account 4; the February 20 bill belongs to
        ' 902.
        Assert.True(lPagar.LocalizarUltimoFornecedor(901S, 77))
        Assert.Equal(4S, lPagar.CodigoConta)
        Assert.False(lPagar.LocalizarUltimoFornecedor(901S, 78))
        Assert.True(lPagar.LocalizarCodigo(901S, 5001))
        ' Register 6001 has the later issue date (March 5) and 6002 the earlier one (March 1). The
        ' checks below therefore show that the latest issue, not the highest register, is picked.
        For Each lDados As Object() In {New Object() {6001, #3/5/2026#, 9S}, New Object() {6002, #3/1/2026#, 8S}}
            Assert.True(New CadastroDLL.cBaixaPagar With {.Empresa = 901, .Registro = lDados(0), .CodigoFornecedor = 77, .NomeFornecedor = "POSTO",
                                                          .DataEmissao = lDados(1), .DataVencimento = lDados(1), .DataPagamento = lDados(1), .Valor = 15D,
                                                          .ValorPagamento = 15D, .LocalCobranca = 1, .CodigoConta = lDados(2), .TipoBaixa = 2}.Incluir())
        Next
        Dim lBaixa As New CadastroDLL.cBaixaPagar
        Assert.True(lBaixa.LocalizarUltimoFornecedor(901S, 77))
        Assert.Equal(6001, lBaixa.Registro)
        Assert.Equal(9S, lBaixa.CodigoConta)
        ' The register comes as the text of the screen's field.
        Assert.True(lBaixa.Excluir(901S, "6001"))
        Assert.False(lBaixa.LocalizarCodigo(901S, 6001))
        ' With 6001 gone, 6002 is the only paid bill left for supplier 77.
        Assert.True(lBaixa.LocalizarUltimoFornecedor(901S, 77))
        Assert.Equal(6002, lBaixa.Registro)
    End Sub

    <Fact>
    Public Sub CreditoAntecipadoEmitidoRecebidoEEstornado()
        ' Each row is date, client and voucher number. Number 100 is issued twice, on March 1 for
        ' client 55 and on March 5 for client 56. All vouchers start unreceived, with the midnight
        ' value of CDate("00:00:00").
        For Each lDados As Object() In {New Object() {#3/1/2026#, 55, 100}, New Object() {#3/1/2026#, 55, 101}, New Object() {#3/1/2026#, 55, 102},
                                        New Object() {#3/5/2026#, 56, 100}}
            Assert.True(New CadastroDLL.cMovimentoDocumentoEmissao With {.Empresa = 901, .Data = lDados(0), .CodigoCliente = lDados(1), .NumeroDocumento = lDados(2),
                                                                         .NumeroDocumentoOrigem = 7, .Valor = 50D, .DataRecebimento = CDate("00:00:00")}.Incluir())
        Next
        Dim lDocumento As New CadastroDLL.cMovimentoDocumentoEmissao
        ' The count tells "not issued" from "already received"; the latest issue is the current one.
        Assert.Equal(2, lDocumento.LocalizarCodigoExistente(901S, 100, False))
        ' Number 100 has two unreceived issues, and the March 5 one for client 56 is left loaded.
        Assert.Equal(56, lDocumento.CodigoCliente)
        ' The last argument picks received (True) or unreceived (False) issues, and 101 is not yet
        ' received.
        Assert.Equal(0, lDocumento.LocalizarCodigoExistente(901S, 101, True))
        Assert.Equal(1, lDocumento.LocalizarCodigoExistente(901S, 101, False))
        ' No voucher of 901 has a receipt yet, so there is no last received one.
        Assert.False(lDocumento.LocalizarUltimo(901S, True))
        ' Receiving 101 and 102 fills date, value and period, then writes each voucher back under
        ' its full key.
        For Each lNumero As Integer In {101, 102}
            Assert.True(lDocumento.LocalizarCodigo(901S, #3/1/2026#, 55S, lNumero))
            lDocumento.DataRecebimento = #3/9/2026#
            lDocumento.ValorRecebimento = 50D
            lDocumento.PeriodoRecebimento = 2
            Assert.True(lDocumento.Alterar(901S, #3/1/2026#, 55S, lNumero))
        Next
        ' After receipt the counts flip: 101 now has one received issue and no unreceived one.
        Assert.Equal(1, lDocumento.LocalizarCodigoExistente(901S, 101, True))
        Assert.Equal(0, lDocumento.LocalizarCodigoExistente(901S, 101, False))
        Assert.True(lDocumento.LocalizarUltimo(901S, True))
        Assert.Equal(102, lDocumento.NumeroDocumento)
        ' Going backward through received vouchers gives 102, then 101, then none.
        Assert.True(lDocumento.LocalizarAnterior(True))
        Assert.Equal(101, lDocumento.NumeroDocumento)
        Assert.False(lDocumento.LocalizarAnterior(True))
        Assert.True(lDocumento.LocalizarPrimeiro(False))
        Assert.Equal(100, lDocumento.NumeroDocumento)
        ' Moving forward from March 1 / client 55 / 100, the next unreceived voucher skips the
        ' received 101 and 102 and lands on March 5 / client 56.
        Assert.True(lDocumento.LocalizarProximo(False))
        Assert.Equal(56, lDocumento.CodigoCliente)
        ' Undoing a receipt blanks it, so the voucher counts as issued again.
        Assert.True(lDocumento.LocalizarCodigo(901S, #3/1/2026#, 55S, 101))
        ' Blanking date, value and period undoes the receipt.
        lDocumento.DataRecebimento = CDate("00:00:00")
        lDocumento.ValorRecebimento = 0
        lDocumento.PeriodoRecebimento = 0
        Assert.True(lDocumento.Alterar(901S, #3/1/2026#, 55S, 101))
        Assert.Equal(1, lDocumento.LocalizarCodigoExistente(901S, 101, False))
        ' The date text is day first, so the March 1 issue of 100 is deleted and only the March 5
        ' issue stays unreceived.
        Assert.True(lDocumento.Excluir(901S, "01/03/2026", 55, 100))
        Assert.Equal(1, lDocumento.LocalizarCodigoExistente(901S, 100, False))
    End Sub

End Class
