''' <summary>The cash desk: shift openings (open, close, check, received by finance), their
''' entries and totals, cash integration, float, expenses, shortages, settlements, advance credits
''' and freight letters.</summary>
Public Class CaixaTests

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so Ambiente.Prepara runs before every test. The
    ''' tests mostly keep apart by giving each scenario its own company code, so one test's rows
    ''' stay out of another's lookups and totals.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>
    ''' Builds an open shift for the fixed date with till type "NF", period 2, island 1 and movement
    ''' type 2. The closing and check dates and the closing time are the zero time value
    ''' CDate("00:00:00"), which the class reads back for a shift not yet closed or checked.
    ''' </summary>
    Private Shared Function NovaAbertura(ByVal pEmpresa As Short, ByVal pFuncionario As Short) As CadastroDLL.cAberturaCaixa
        Return New CadastroDLL.cAberturaCaixa With {.Empresa = pEmpresa, .DataAbertura = #12/15/2026#, .TipoCaixa = "NF", .Periodo = 2, .NumeroIlha = 1,
                                                    .CodigoFuncionario = pFuncionario, .TipoMovimento = 2, .HoraAbertura = CDate("06:00:00"),
                                                    .DataFechamento = CDate("00:00:00"), .HoraFechamento = CDate("00:00:00"), .DataConferencia = CDate("00:00:00")}
    End Function

    ''' <summary>
    ''' NumeroMovimento is set to 1 here, but Incluir replaces it with the next number for the
    ''' company and date. The fixed debit and credit accounts are the ones the special lookups in
    ''' TotaisEBuscasDoTurno match against.
    ''' </summary>
    Private Shared Function NovaEntrada(ByVal pEmpresa As Short, ByVal pPeriodo As Short, ByVal pCodigo As Short, ByVal pValor As Decimal, ByVal pComplemento As String) As CadastroDLL.cMovimentoCaixaPista
        Return New CadastroDLL.cMovimentoCaixaPista With {.Empresa = pEmpresa, .Data = #12/15/2026#, .NumeroMovimento = 1, .Valor = pValor, .NumeroDocumento = "",
                                                          .Complemento = pComplemento, .NumeroContaDebito = "111010001", .NumeroContaCredito = "311010001",
                                                          .TipoMovimento = 2, .Periodo = pPeriodo, .NumeroIlha = 1, .DadosInterno = "CX.PISTA DIV.|@|",
                                                          .CodigoLancamentoPadrao = pCodigo, .HoraDigitacao = CDate("08:15:00")}
    End Function

    <Fact>
    Public Sub AberturaFechaReabreConfereERecebe()
        ' The employee row comes first because the shift lookup returns the employee's name next
        ' to the code.
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 941, .Codigo = 7, .Nome = "ANA FRENTISTA", .Situacao = "A"}.Incluir())
        Assert.True(NovaAbertura(941, 7).Incluir())
        Dim lAbertura As New CadastroDLL.cAberturaCaixa
        ' The till finds the shift without its employee, and the employee by name.
        Assert.Equal("7|@|ANA FRENTISTA|@|", lAbertura.LocalizarDataPeriodo(941, #12/15/2026#, "NF", 2, 1, 2))
        ' No shift exists for period 3, so the lookup returns an empty string instead of failing.
        Assert.Equal("", lAbertura.LocalizarDataPeriodo(941, #12/15/2026#, "NF", 3, 1, 2))
        ' The full key is company, date, till type, period, island, employee and movement type.
        ' The S suffixes make the literals Short to match these parameters.
        Assert.True(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.Equal(CDate("00:00:00"), lAbertura.DataFechamento)
        ' An open shift has no closing date, and finance sees it as open.
        Dim lSQL As String = "SELECT [Data do Fechamento] FROM AberturaCaixa WHERE Empresa = 941 AND [Recebido Pelo Financeiro] = 0"
        Assert.True(IsDBNull(Ambiente.Consulta(lSQL).Rows(0)(0)))

        ' FechaCaixa receives the closing date, the closing time and the level that closed it (3).
        ' The shift is reloaded before asserting, so the values come from the stored row.
        Assert.True(lAbertura.FechaCaixa(941, #12/15/2026#, "NF", 2, 1, 7, 2, #12/15/2026 2:10:00 PM#, CDate("14:10:00"), 3))
        Assert.True(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.Equal(#12/15/2026#, lAbertura.DataFechamento)
        Assert.Equal(CDate("14:10:00"), lAbertura.HoraFechamento)
        Assert.Equal(3S, lAbertura.FechadoPeloNivel)
        ' Reopening clears the closing date and sets the level back to 0. LocalizarDataTipoPer
        ' finds the shift by its key without the employee.
        Assert.True(lAbertura.ReabreCaixa(941, #12/15/2026#, "NF", 2, 1, 7, 2))
        Assert.True(lAbertura.LocalizarDataTipoPer(941, #12/15/2026#, "NF", 2, 1, 2))
        Assert.Equal(CDate("00:00:00"), lAbertura.DataFechamento)
        Assert.Equal(0S, lAbertura.FechadoPeloNivel)

        ' Checked, then unchecked with a zero date and level 0.
        Assert.True(lAbertura.ConfereCaixa(941, #12/15/2026#, "NF", 2, 1, 7, 2, #12/16/2026#, 2))
        ' Every change is checked by reloading through LocalizarCodigo, not by reading the object
        ' that made the call.
        Assert.True(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.Equal(#12/16/2026#, lAbertura.DataConferencia)
        Assert.True(lAbertura.ConfereCaixa(941, #12/15/2026#, "NF", 2, 1, 7, 2, CDate("00:00:00"), 0))
        Assert.True(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.Equal(CDate("00:00:00"), lAbertura.DataConferencia)

        ' The employee is part of the key: Alterar by the old key moves the shift to the new one.
        lAbertura.CodigoFuncionario = 8
        ' Alterar takes the old key as arguments and writes the object's fields, including
        ' employee 8. The stored key therefore changes, and the old key finds nothing.
        Assert.True(lAbertura.Alterar(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.False(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 7S, 2S))
        Assert.True(lAbertura.LocalizarCodigo(941S, #12/15/2026#, "NF", 2S, 1S, 8S, 2S))

        ' The True argument sets the received flag. lSQL only selects rows whose flag is 0, so it
        ' now returns no rows.
        Assert.True(lAbertura.RecebeCaixaFinanceiro(941, #12/15/2026#, "NF", 2, 1, 8, 2, True))
        Assert.Equal(0, Ambiente.Consulta(lSQL).Rows.Count)
        ' After the move no row has employee 7, and RecebeCaixaFinanceiro returns False when
        ' nothing matches the key.
        Assert.False(lAbertura.RecebeCaixaFinanceiro(941, #12/15/2026#, "NF", 2, 1, 7, 2, True))
    End Sub

    <Fact>
    Public Sub EntradasNumeradasPorEmpresaEDataENavegacao()
        Dim lEntrada As CadastroDLL.cMovimentoCaixaPista = NovaEntrada(940, 1, 13, 50D, "A")
        Assert.True(lEntrada.Incluir())
        ' Incluir writes the number it assigned back into the object: the first entry of company
        ' 940 on this date gets 1.
        Assert.Equal(1, lEntrada.NumeroMovimento)
        Dim lSegunda As CadastroDLL.cMovimentoCaixaPista = NovaEntrada(940, 1, 13, 20D, "B")
        Assert.True(lSegunda.Incluir())
        ' The second entry on the same company and date gets 2.
        Assert.Equal(2, lSegunda.NumeroMovimento)
        lSegunda.Data = #12/16/2026#
        Assert.True(lSegunda.Incluir())
        ' The same object with a new date numbers from 1 again, so the sequence is kept per
        ' company and date.
        Assert.Equal(1, lSegunda.NumeroMovimento)

        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        ' The date only picks the starting row. From "A", two LocalizarProximo calls pass "B" and
        ' reach the next day's entry, so navigation crosses dates.
        Assert.True(lCaixa.LocalizarUltimo(940, #12/15/2026#))
        Assert.Equal("B", lCaixa.Complemento)
        Assert.True(lCaixa.LocalizarAnterior())
        Assert.Equal("A", lCaixa.Complemento)
        Assert.True(lCaixa.LocalizarProximo())
        Assert.True(lCaixa.LocalizarProximo())
        Assert.Equal(#12/16/2026#, lCaixa.Data)
        Assert.True(lCaixa.LocalizarPrimeiro(940, #12/15/2026#))
        Assert.Equal(50D, lCaixa.Valor)
        ' The typing time comes back as the same time value it was stored with.
        Assert.Equal(CDate("08:15:00"), lCaixa.HoraDigitacao)
        ' No entry on that date, so LocalizarPrimeiro returns False.
        Assert.False(lCaixa.LocalizarPrimeiro(940, #12/17/2026#))

        lCaixa.Valor = 55D
        ' Alterar and Excluir address the entry by company, date and number. The change is
        ' confirmed by reloading, and the delete by a failed lookup.
        Assert.True(lCaixa.Alterar(940S, #12/15/2026#, 1))
        Assert.True(lCaixa.LocalizarCodigo(940S, #12/15/2026#, 1))
        Assert.Equal(55D, lCaixa.Valor)
        Assert.True(lCaixa.Excluir(940S, #12/15/2026#, 1))
        Assert.False(lCaixa.LocalizarCodigo(940S, #12/15/2026#, 1))
    End Sub

    <Fact>
    Public Sub TotaisEBuscasDoTurno()
        ' Period 3 gets standard codes 8, 9 and 10. Period 4 also gets code 8, with a large value
        ' that must stay out of period 3's totals.
        For Each lEntrada As CadastroDLL.cMovimentoCaixaPista In {NovaEntrada(938, 3, 8, 100D, "SANGRIA"), NovaEntrada(938, 3, 9, 30D, "SANGRIA"),
                                                                  NovaEntrada(938, 3, 10, 7D, "OUTRO"), NovaEntrada(938, 4, 8, 1000D, "SANGRIA")}
            Assert.True(lEntrada.Incluir())
        Next
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        ' Finance receives the shift's standard entries 8 to 9.
        Assert.Equal(130D, lCaixa.TotalLancamentoPadrao(938, #12/15/2026#, 3, 1, 2, 8, 9))
        ' Both bounds of the code range are inclusive. 8 to 8 gives 100, 8 to 9 gives 100 + 30 =
        ' 130, and code 10 (7) lies outside both.
        Assert.Equal(100D, lCaixa.TotalLancamentoPadrao(938, #12/15/2026#, 3, 1, 2, 8, 8))
        ' With 2 in the island position no entry matches, and the total is 0 rather than an error.
        Assert.Equal(0D, lCaixa.TotalLancamentoPadrao(938, #12/15/2026#, 3, 2, 2, 8, 9))

        ' "C" matches the account against the credit side, which holds 311010001. With "D" it
        ' misses, and so does a last argument of "12" instead of empty.
        Assert.True(lCaixa.LocalizarRegistroEspecial(938, #12/15/2026#, 3, 1, "OUTRO", "311010001", "C", ""))
        Assert.Equal(7D, lCaixa.Valor)
        Assert.False(lCaixa.LocalizarRegistroEspecial(938, #12/15/2026#, 3, 1, "OUTRO", "311010001", "D", ""))
        Assert.False(lCaixa.LocalizarRegistroEspecial(938, #12/15/2026#, 3, 1, "OUTRO", "311010001", "C", "12"))
        ' The second variant matches 111010001 on the debit side.
        Assert.True(lCaixa.LocalizarRegistroEspecial2(938, #12/15/2026#, 3, 1, "OUTRO", "111010001", "D"))
        ' Two period 3 entries say "SANGRIA"; the standard code 9 picks the 30 one.
        Assert.True(lCaixa.LocalizarRegistroEspecial3(938, #12/15/2026#, 3, 1, "SANGRIA", 9))
        Assert.Equal(30D, lCaixa.Valor)

        ' This deletes only code 8 in period 3 for island 1 and type 2. The 8 to 9 total drops
        ' from 130 to 30, and period 4's 1000 is untouched.
        Assert.True(lCaixa.ExcluirRegistros(938, #12/15/2026#, 3, 1, 2, 8))
        Assert.Equal(30D, lCaixa.TotalLancamentoPadrao(938, #12/15/2026#, 3, 1, 2, 8, 9))
        Assert.Equal(1000D, lCaixa.TotalLancamentoPadrao(938, #12/15/2026#, 4, 1, 2, 8, 9))
    End Sub

    <Fact>
    Public Sub TransacaoDesfeitaNaoDeixaEntrada()
        ' Incluir runs inside the transaction begun on this connection object, as the rollback
        ' shows.
        Dim lConexao As New CadastroDLL.CConexao
        Dim lEntrada As CadastroDLL.cMovimentoCaixaPista = NovaEntrada(937, 1, 13, 10D, "DESFEITA")
        lEntrada.Data = #12/20/2026#
        lConexao.IniciaTransacao()
        Assert.True(lEntrada.Incluir())
        lConexao.DesfazTransacao()
        ' A fresh instance does the lookup, so nothing cached in lEntrada can answer it.
        Assert.False(New CadastroDLL.cMovimentoCaixaPista().LocalizarCodigo(937S, #12/20/2026#, 1))
        lConexao.IniciaTransacao()
        Assert.True(lEntrada.Incluir())
        lConexao.ConfirmaTransacao()
        Assert.True(New CadastroDLL.cMovimentoCaixaPista().LocalizarCodigo(937S, #12/20/2026#, 1))
    End Sub

    <Fact>
    Public Sub IntegracaoPorNomeECopiaDeOutraEmpresa()
        Dim lIntegracao As New CadastroDLL.cIntegracaoCaixa With {.Empresa = 942, .NomeIntegracao = "DESPESA CAIXA", .ContaDebito = "411010001",
                                                                  .ContaCredito = "111010001", .HistoricoPadrao = 5}
        Assert.True(lIntegracao.Incluir())
        ' Only the name changes, so a second integration row with the same accounts and standard
        ' history is added.
        lIntegracao.NomeIntegracao = "CARTA FRETE"
        Assert.True(lIntegracao.Incluir())
        ' Every integration of company 942 is copied to 943. Company 949 has none, so the copy
        ' from it returns False.
        Assert.True(lIntegracao.IncluiDeOutraEmpresa(942, 943))
        Assert.False(lIntegracao.IncluiDeOutraEmpresa(949, 943))
        Assert.True(lIntegracao.LocalizarNome(943, "DESPESA CAIXA"))
        Assert.Equal("411010001", lIntegracao.ContaDebito)
        Assert.Equal(5S, lIntegracao.HistoricoPadrao)
        ' The row found is "DESPESA CAIXA", not the one included last, which fits an ordering by
        ' name.
        Assert.True(lIntegracao.LocalizarUltimo(943))
        Assert.Equal("DESPESA CAIXA", lIntegracao.NomeIntegracao)
        lIntegracao.ContaDebito = "411010002"
        ' Changing 943's copy leaves 942's row with the old debit account, so the copies are
        ' separate rows.
        Assert.True(lIntegracao.Alterar(943S, "DESPESA CAIXA"))
        Assert.True(lIntegracao.LocalizarNome(942, "DESPESA CAIXA"))
        Assert.Equal("411010001", lIntegracao.ContaDebito)
        Assert.True(lIntegracao.Excluir(943S, "CARTA FRETE"))
        Assert.False(lIntegracao.LocalizarNome(943, "CARTA FRETE"))
    End Sub

    <Fact>
    Public Sub TipoDeMovimentoPelaTelaDeCadastro()
        ' BaseCadastro holds the class as Object.
        Dim lTabela As Object = New CadastroDLL.cTipoMovimentoCaixa
        ' Calls on an Object variable are late-bound and resolved at run time. CShort gives the
        ' lookup and delete a Short argument.
        lTabela.Codigo = 941 : lTabela.Nome = "PISTA TESTE"
        Assert.True(lTabela.Incluir())
        Assert.True(lTabela.LocalizarNome("PISTA TESTE"))
        lTabela.Nome = "ESCRITORIO TESTE"
        Assert.True(lTabela.Alterar(941))
        Assert.True(lTabela.LocalizarCodigo(CShort(941)))
        Assert.Equal("ESCRITORIO TESTE", lTabela.Nome)
        ' MontaDS returns a DataSet whose table is named TipoMovimentoCaixa, with exactly one row
        ' for code 941.
        Assert.Equal(1, lTabela.MontaDS("SELECT Codigo, Nome FROM TipoMovimentoCaixa WHERE Codigo = 941").Tables("TipoMovimentoCaixa").Rows.Count)
        Assert.True(lTabela.Excluir(CShort(941)))
        Assert.False(lTabela.LocalizarCodigo(CShort(941)))
    End Sub

    <Fact>
    Public Sub FaltaDeCaixaBaixadaEEstornada()
        ' A shortage row is keyed by company, employee, date, period, movement type and order.
        Dim lFalta As New CadastroDLL.cMovimentoFaltaCaixa With {.Empresa = 944, .CodigoFuncionario = 3, .Data = #12/10/2026#, .Periodo = 1,
                                                                 .TipoMovimento = "F", .Ordem = 1, .Valor = 12.5D, .Observacao = "FALTA", .NumeroIlha = 1}
        Assert.True(lFalta.Incluir())
        ' The same object, with an earlier date and type "V", becomes a second row for the
        ' employee.
        lFalta.Data = #12/8/2026# : lFalta.TipoMovimento = "V"
        Assert.True(lFalta.Incluir())
        ' LocalizarPrimeiroFuncionario returns the employee's earliest row, which is the "V" one.
        Assert.True(lFalta.LocalizarPrimeiroFuncionario(944, 3))
        Assert.Equal(#12/8/2026#, lFalta.Data)
        Assert.False(lFalta.LocalizarPrimeiroFuncionario(944, 4))

        ' Settling copies the row to BaixaFaltaCaixa with the settlement date and deletes it.
        Assert.True(lFalta.LocalizarCodigo(944S, 3S, #12/10/2026#, "1", "F", 1S))
        ' The settlement row copies every field of the shortage and adds the settlement date.
        Dim lBaixa As New CadastroDLL.cBaixaFaltaCaixa With {.Empresa = lFalta.Empresa, .CodigoFuncionario = lFalta.CodigoFuncionario, .Data = lFalta.Data,
                                                             .Periodo = lFalta.Periodo, .TipoMovimento = lFalta.TipoMovimento, .Ordem = lFalta.Ordem,
                                                             .Valor = lFalta.Valor, .Observacao = lFalta.Observacao, .NumeroIlha = lFalta.NumeroIlha,
                                                             .DataBaixa = #12/20/2026#}
        Assert.True(lBaixa.Incluir())
        ' Once the settled shortage is deleted, the employee's first row is still the "V" one.
        Assert.True(lFalta.Excluir(944S, 3S, #12/10/2026#, "1", "F", 1S))
        Assert.True(lFalta.LocalizarPrimeiroFuncionario(944, 3))
        Assert.Equal("V", lFalta.TipoMovimento)

        Dim lLida As New CadastroDLL.cBaixaFaltaCaixa
        Assert.True(lLida.LocalizarUltimo(944))
        Assert.Equal(12.5D, lLida.Valor)
        Assert.Equal(#12/20/2026#, lLida.DataBaixa)
        ' The SQL writes the date day-first as text. A count of 0 confirms the settled row left
        ' Movimento_Falta_Caixa.
        Assert.Equal(0, Ambiente.Consulta("SELECT COUNT(1) FROM Movimento_Falta_Caixa WHERE Empresa = 944 AND Data = '10/12/2026'").Rows(0)(0))
        ' BaixaFaltaCaixa's Excluir takes the period as a Short, unlike the String in
        ' cMovimentoFaltaCaixa.
        Assert.True(lLida.Excluir(944S, 3S, #12/10/2026#, 1S, "F", 1S))
        Assert.False(lLida.LocalizarUltimo(944))
    End Sub

    <Fact>
    Public Sub DespesaRegistroTotalEUltimaDoFornecedor()
        Dim lDespesa As New CadastroDLL.cMovimentoDespesaCaixa
        ' A company with no expenses gets register 1.
        Assert.Equal(1, lDespesa.ProximoRegistro(945))
        For Each lDados As Object() In {New Object() {#12/1/2026#, 1S, 40D, 6S}, New Object() {#12/5/2026#, 1S, 15D, 7S}, New Object() {#12/5/2026#, 2S, 9D, 6S}}
            ' lDespesa inside the initializer is still the previous instance. ProximoRegistro
            ' works from stored rows, giving 1, 2 and 3.
            lDespesa = New CadastroDLL.cMovimentoDespesaCaixa With {.Empresa = 945, .Registro = lDespesa.ProximoRegistro(945), .DataMovimento = lDados(0),
                                                                    .Periodo = lDados(1), .TipoMovimento = 2, .Valor = lDados(2), .CodigoFornecedor = 11,
                                                                    .CodigoConta = lDados(3), .NumeroDocumento = "", .Complemento = ""}
            Assert.True(lDespesa.Incluir())
        Next
        Assert.Equal(4, lDespesa.ProximoRegistro(945))
        ' The date is accepted as day-first text or as a Date. Period 1 with type 2 on that day
        ' sums 15, because the 9 belongs to period 2.
        Assert.Equal(15D, lDespesa.TotalPeriodo(945, "05/12/2026", 1, 2))
        ' Type 4 has no expenses, so the total is 0.
        Assert.Equal(0D, lDespesa.TotalPeriodo(945, #12/5/2026#, 1, 4))
        ' Supplier 11's last expense is register 3, whose account is 6.
        Assert.True(lDespesa.LocalizarUltimoFornecedor(945, 11))
        Assert.Equal(3, lDespesa.Registro)
        Assert.Equal(6S, lDespesa.CodigoConta)
        Assert.True(lDespesa.LocalizarUltimo(945))
        ' After register 3 is deleted, the last expense is register 2.
        Assert.True(lDespesa.Excluir(945S, 3))
        Assert.True(lDespesa.LocalizarUltimo(945))
        Assert.Equal(2, lDespesa.Registro)
    End Sub

    <Fact>
    Public Sub SuprimentoPorDataEPeriodo()
        ' Date one holds period 1 (compositions 1 and 2) and period 2. Date two holds period 1
        ' only.
        For Each lDados As Object() In {New Object() {#12/1/2026#, 1S, 1S}, New Object() {#12/1/2026#, 1S, 2S}, New Object() {#12/1/2026#, 2S, 1S}, New Object() {#12/2/2026#, 1S, 1S}}
            Assert.True(New CadastroDLL.cSuprimentoCaixa With {.Empresa = 946, .Data = lDados(0), .Periodo = lDados(1), .NumeroIlha = 1,
                                                              .CodigoComposicao = lDados(2), .Valor = 50D}.Incluir())
        Next
        Dim lSuprimento As New CadastroDLL.cSuprimentoCaixa
        Assert.True(lSuprimento.LocalizarUltimo(946))
        Assert.Equal(#12/2/2026#, lSuprimento.Data)
        ' Back and forth a whole float (date and period) at a time.
        Assert.True(lSuprimento.LocalizarAnteriorPerData())
        ' One step back from date two lands on date one, period 2.
        Assert.Equal(2S, lSuprimento.Periodo)
        ' The next step lands on period 1 at composition 1, passing over that float's composition
        ' 2 row.
        Assert.True(lSuprimento.LocalizarAnteriorPerData())
        Assert.Equal(1S, lSuprimento.Periodo)
        Assert.Equal(1S, lSuprimento.CodigoComposicao)
        ' No float lies before date one, period 1, so the call returns False.
        Assert.False(lSuprimento.LocalizarAnteriorPerData())
        Assert.True(lSuprimento.LocalizarProximoPerData())
        Assert.Equal(2S, lSuprimento.Periodo)
        ' Both compositions of date one, period 1, island 1 are deleted, and period 2 survives.
        Assert.True(lSuprimento.ExcluirDataPer(946, #12/1/2026#, 1, 1))
        Assert.False(lSuprimento.LocalizarCodigo(946S, #12/1/2026#, 1S, 1S, 2S))
        Assert.True(lSuprimento.LocalizarCodigo(946S, #12/1/2026#, 2S, 1S, 1S))
    End Sub

    <Fact>
    Public Sub RecebimentoNumeradoEAchadoPeloMovimentoFinanceiro()
        Dim lRecebimento As New CadastroDLL.cMovimentoRecebimento With {.Empresa = 947, .Data = #12/15/2026#, .Periodo = 1, .TipoRecebimento = 3,
                                                                       .NumeroMovimento = 1, .TipoData = "E", .NumeroDocumento = "", .Observacao = "",
                                                                       .NumeroMovimentoFinanceiro = 21, .ValorBruto = 100D, .ValorRecebido = 98D}
        Assert.True(lRecebimento.Incluir())
        ' The number is reset to 1 before including again, and Incluir stores 2 because 1 is
        ' already used.
        lRecebimento.NumeroMovimento = 1 : lRecebimento.NumeroMovimentoFinanceiro = 22 : lRecebimento.ValorRecebido = 50D
        Assert.True(lRecebimento.Incluir())
        Assert.Equal(2S, lRecebimento.NumeroMovimento)
        Dim lLido As New CadastroDLL.cMovimentoRecebimento
        ' The match uses receipt type and financial movement number. Type 1 instead of 3 misses
        ' even though 22 exists.
        Assert.True(lLido.LocalizarRegistroEspecial(947, #12/15/2026#, 1, 3, 22))
        Assert.Equal(2S, lLido.NumeroMovimento)
        Assert.Equal(50D, lLido.ValorRecebido)
        Assert.False(lLido.LocalizarRegistroEspecial(947, #12/15/2026#, 1, 1, 22))
        ' The note settlement passes the date as the text of its box.
        Assert.True(lLido.Excluir(947, "15/12/2026", 1, 3, 2))
        Assert.False(lLido.LocalizarRegistroEspecial(947, #12/15/2026#, 1, 3, 22))
    End Sub

    <Fact>
    Public Sub CreditoAntecipadoPorDocumentoEExclusaoPelaTela()
        Dim lCredito As New CadastroDLL.cMovimentoCreditoAntecipado With {.Empresa = 948, .Data = #12/15/2026#, .CodigoCliente = 70, .NumeroDocumento = 501,
                                                                          .Valor = 300D, .IndexaraoProduto = 2, .QuantidadeIndexada = 50D, .Observacao = ""}
        Assert.True(lCredito.Incluir())
        Dim lLido As New CadastroDLL.cMovimentoCreditoAntecipado
        ' A credit is found by company and document number alone. 502 does not exist.
        Assert.True(lLido.LocalizarNumeroDocumento(948, 501))
        Assert.Equal(300D, lLido.Valor)
        Assert.False(lLido.LocalizarNumeroDocumento(948, 502))
        Assert.True(lLido.LocalizarUltimo(948))
        Assert.Equal(70, lLido.CodigoCliente)
        ' Excluir takes the date, the client and the document all as text.
        Assert.True(lLido.Excluir(948, "15/12/2026", "70", "501"))
        Assert.False(lLido.LocalizarUltimo(948))
    End Sub

    <Fact>
    Public Sub CartaFretePelaChaveDoTurno()
        Dim lCarta As New CadastroDLL.cMovimentoCartaFrete With {.Empresa = 949, .Data = #12/15/2026#, .Periodo = 1, .TipoMovimento = 2, .Numero = 41,
                                                                 .CodigoCliente = 70, .Nome = "JOSE", .Veiculo = "ABC1234", .ValorCarta = 500D,
                                                                 .ValorAbastecimento = 420D, .TrocoDinheiroPista = 80D, .NumeroContaCheque = ""}
        Assert.True(lCarta.Incluir())
        Dim lLida As New CadastroDLL.cMovimentoCartaFrete
        Assert.True(lLida.LocalizarUltimo(949))
        Assert.Equal(41, lLida.Numero)
        lLida.ValorAbastecimento = 450D : lLida.TrocoDinheiroPista = 50D
        ' Alterar and Excluir take the key as company, date, period, movement type and number,
        ' with the period as a Short.
        Assert.True(lLida.Alterar(949S, #12/15/2026#, 1S, 2S, 41))
        ' LocalizarCodigo takes the period as the text "1". The reload shows the changed change
        ' amount was stored.
        Assert.True(lLida.LocalizarCodigo(949S, #12/15/2026#, "1", 2S, 41))
        Assert.Equal(50D, lLida.TrocoDinheiroPista)
        Assert.True(lLida.Excluir(949S, #12/15/2026#, 1S, 2S, 41))
        Assert.False(lLida.LocalizarUltimo(949))
    End Sub

End Class
