''' <summary>Fuel, pumps and tanks: the registers, the pump readings by shift, the fills read by
''' the automation and its requests, and the totals the stock conciliation adds up.</summary>
Public Class CombustivelTests

    ''' <summary>
    ''' Company code for the tests that share rows. The stock, shift-lookup and table tests use
    ''' their own codes (907, 908, 909), so rows other tests write under 906 cannot change their
    ''' totals or their first and last rows.
    ''' </summary>
    Private Const Empresa As Short = 906

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so Ambiente.Prepara runs before every test, not
    ''' once for the class.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>A nozzle's readings for a shift of island 1, written as the pump screens write them.</summary>
    Private Shared Function Movimento(ByVal pEmpresa As Short, ByVal pTabela As String, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pSubCaixa As Short, ByVal pBico As Short,
                                      ByVal pTipo As String, ByVal pAbertura As Decimal, ByVal pEncerrante As Decimal, ByVal pVenda As Decimal) As CadastroDLL.cMovimentoBomba
        ' Island and tank are fixed at 1 and cost at 5. QuantidadeSaida is derived from the two
        ' readings: opening 1000 and closing 1250.5 give 250.5 litres. pTabela lets the same
        ' helper write the LMC table.
        Dim lMovimento As New CadastroDLL.cMovimentoBomba With {.NomeTabela = pTabela, .Empresa = pEmpresa, .Data = pData, .Periodo = pPeriodo, .NumeroIlha = 1,
            .SubCaixa = pSubCaixa, .CodigoBomba = pBico, .TipoCombustivel = pTipo, .NumeroTanque = 1, .PrecoCusto = 5, .PrecoVenda = pVenda,
            .Abertura = pAbertura, .Encerrante = pEncerrante, .QuantidadeSaida = pEncerrante - pAbertura}
        ' Asserting here makes a failed insert fail at the row that caused it, not later at a
        ' lookup that finds nothing.
        Assert.True(lMovimento.Incluir())
        Return lMovimento
    End Function

    <Fact>
    Public Sub CombustivelPorEmpresaCodigoENome()
        ' Codes keep their trailing space ("A ", "D ", "G "), and every lookup below passes that
        ' same two-character form. Names are built from the trimmed code, so "A " becomes "COMB
        ' A".
        For Each lCodigo As String In {"A ", "D ", "G "}
            Assert.True(New CadastroDLL.cCombustivel With {.Empresa = Empresa, .Codigo = lCodigo, .Nome = "COMB " & lCodigo.Trim, .CapacidadeArmazenamento = 15000, .PrecoMedio = 5.1D, .Ordem = 1}.Incluir())
        Next
        Dim lCombustivel As New CadastroDLL.cCombustivel
        ' Navigation runs by code within the company: last is "G ", previous from there is "D ",
        ' and next returns to "G ".
        Assert.True(lCombustivel.LocalizarUltimo(Empresa))
        Assert.Equal("G ", lCombustivel.Codigo)
        Assert.True(lCombustivel.LocalizarAnterior())
        Assert.Equal("D ", lCombustivel.Codigo)
        Assert.True(lCombustivel.LocalizarProximo())
        Assert.Equal("G ", lCombustivel.Codigo)
        Assert.True(lCombustivel.LocalizarNome(Empresa, "COMB A"))
        Assert.Equal("A ", lCombustivel.Codigo)
        ' The same name under another company code is not found, so name lookups are scoped by
        ' company.
        Assert.False(lCombustivel.LocalizarNome(Empresa + 1S, "COMB A"))
        ' The four decimals of 5.2345 survive Alterar and the re-read, so the stored average price
        ' keeps at least that scale.
        lCombustivel.PrecoMedio = 5.2345D
        Assert.True(lCombustivel.Alterar(Empresa, "A "))
        Assert.True(lCombustivel.LocalizarCodigo(Empresa, "A "))
        Assert.Equal(5.2345D, lCombustivel.PrecoMedio)
        ' With "A " deleted, two of the three fuels remain, which is the count the MontaDS query
        ' below expects.
        Assert.True(lCombustivel.Excluir(Empresa, "A "))
        Assert.False(lCombustivel.LocalizarCodigo(Empresa, "A "))
        ' The screens list the company's fuels through the class, in a table named Combustivel.
        Assert.Equal(2, lCombustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel WHERE Empresa = " & Empresa & " ORDER BY Nome").Tables("Combustivel").Rows.Count)
    End Sub

    <Fact>
    Public Sub TanqueEConversaoDeMedicaoPorEmpresa()
        ' Tanks are inserted out of number order (3, 1, 2) so the lookups show they order by tank
        ' number, not by insertion. Tank 1 holds "D " and tanks 2 and 3 hold "G ".
        For Each lNumero As Short In {3, 1, 2}
            Call New CadastroDLL.cTanqueCombustivel With {.Empresa = Empresa, .NumeroTanque = lNumero, .TipoCombustivel = If(lNumero = 1, "D ", "G "), .CapacidadeArmazenamento = 15000}.Incluir()
        Next
        Dim lTanque As New CadastroDLL.cTanqueCombustivel
        ' The first "G " tank is 2, the lowest-numbered tank of that fuel. A fuel with no tank
        ' gives False.
        Assert.True(lTanque.LocalizarPrimeiroTanqueComb(Empresa, "G "))
        Assert.Equal(2S, lTanque.NumeroTanque)
        Assert.False(lTanque.LocalizarPrimeiroTanqueComb(Empresa, "A "))
        Assert.True(lTanque.LocalizarUltimo(Empresa))
        Assert.Equal(3S, lTanque.NumeroTanque)
        ' The screen deletes by the number typed, read with Val.
        Assert.True(lTanque.Excluir(Empresa, Val("3")))
        Assert.True(lTanque.LocalizarUltimo(Empresa))
        Assert.Equal(2S, lTanque.NumeroTanque)

        ' Measures 10 to 12 get MedicaoTanque15 = measure × 41.5, so measure 12 stores 12 × 41.5 =
        ' 498.
        For lMedida As Short = 10 To 12
            Call New CadastroDLL.cConvMedicaoComb With {.Empresa = Empresa, .Medida = lMedida, .MedicaoTanque15 = lMedida * 41.5D}.Incluir()
        Next
        Dim lConversao As New CadastroDLL.cConvMedicaoComb
        Assert.True(lConversao.LocalizarUltimo(Empresa))
        Assert.Equal(12S, lConversao.Medida)
        Assert.Equal(498D, lConversao.MedicaoTanque15)
        ' Alterar keys by company and measure. After it, LocalizarAnterior from measure 12 still
        ' lands on 11, and re-reading 12 shows 500 instead of 498.
        lConversao.MedicaoTanque15 = 500
        Assert.True(lConversao.Alterar(Empresa, 12S))
        Assert.True(lConversao.LocalizarAnterior())
        Assert.Equal(11S, lConversao.Medida)
        Assert.True(lConversao.LocalizarCodigo(Empresa, 12S))
        Assert.Equal(500D, lConversao.MedicaoTanque15)
    End Sub

    <Fact>
    Public Sub BicoPorCombustivelPrecoEProduto()
        ' Each entry holds nozzle code, fuel, price type and product code. Nozzles 1 and 3 share
        ' product 50, and only nozzle 2 has price type "P". The Object elements reach the typed
        ' properties through implicit conversion.
        Dim lBicos As Object()() = {New Object() {1S, "G ", "V", 50}, New Object() {2S, "G ", "P", 51}, New Object() {3S, "D ", "V", 50}}
        For Each lBico As Object() In lBicos
            Assert.True(New CadastroDLL.cBomba With {.Empresa = Empresa, .Codigo = lBico(0), .TipoCombustivel = lBico(1), .TipoPreco = lBico(2), .CodigoProduto = lBico(3),
                                                     .PrecoVenda = 5.499D, .NumeroSerie = "", .NumeroIlha = 1, .NumeroTanque = 1}.Incluir())
        Next
        Dim lBomba As New CadastroDLL.cBomba
        Assert.True(lBomba.LocalizarUltimo(Empresa))
        Assert.Equal(3S, lBomba.Codigo)
        ' The first "G " nozzle is 1. Narrowed to price type "P" it is 2, and diesel has no "P"
        ' nozzle, so that lookup is False.
        Assert.True(lBomba.LocalizarTipoCombustivel(Empresa, "G "))
        Assert.Equal(1S, lBomba.Codigo)
        Assert.True(lBomba.LocalizarTipoCombustivelPreco(Empresa, "G ", "P"))
        Assert.Equal(2S, lBomba.Codigo)
        Assert.False(lBomba.LocalizarTipoCombustivelPreco(Empresa, "D ", "P"))
        ' A product's new price goes to every nozzle selling it.
        lBomba.PrecoVenda = 5.799D
        ' AlterarCodigoProduto takes the PrecoVenda set on the object and writes it to every
        ' nozzle of product 50. Nozzles 1 and 3 move to 5.799 and nozzle 2, on product 51, keeps
        ' 5.499. The check reads each code 1 to 3 in turn.
        Assert.True(lBomba.AlterarCodigoProduto(Empresa, 50))
        Assert.Equal(New Object() {5.799D, 5.499D, 5.799D}, Enumerable.Range(1, 3).Select(Function(b) If(lBomba.LocalizarCodigo(Empresa, CShort(b)), CObj(lBomba.PrecoVenda), Nothing)).ToArray())
        ' After nozzle 3 is deleted, a lookup of code 3 fails instead of returning the old row.
        Assert.True(lBomba.Excluir(Empresa, 3S))
        Assert.False(lBomba.LocalizarCodigo(Empresa, 3S))

        ' The automation's own code of a nozzle, and its last totalizer reading.
        Call New CadastroDLL.cBicoAutomacao With {.Codigo = 906, .CodigoAutomacao = "0A"}.Incluir()
        ' Here 906 is the nozzle's own code, and the automation-code table is read without a
        ' company.
        Dim lBicoAutomacao As New CadastroDLL.cBicoAutomacao
        Assert.True(lBicoAutomacao.LocalizarCodigo(906S))
        Assert.Equal("0A", lBicoAutomacao.CodigoAutomacao)
        ' AlterarEncerrante only updates an existing row. Nozzle 1 moves from 1000 to 1250.5,
        ' while nozzle 2, which has no row, returns False and gets no row inserted.
        Call New CadastroDLL.cEncerranteAtual With {.Empresa = Empresa, .Bico = 1, .Encerrante = 1000}.Incluir()
        Dim lEncerrante As New CadastroDLL.cEncerranteAtual
        Assert.True(lEncerrante.AlterarEncerrante(Empresa, 1, 1250.5D, 0))
        Assert.False(lEncerrante.AlterarEncerrante(Empresa, 2, 10, 0))
        Assert.True(lEncerrante.LocalizarCodigo(Empresa, 1S))
        Assert.Equal(1250.5D, lEncerrante.Encerrante)
    End Sub

    <Fact>
    Public Sub MovimentoBombaNavegaTurnoATurnoPorCombustivel()
        ' Five gasoline and diesel rows across two days. Each gasoline opening equals the previous
        ' closing (1000, 1250.5, 1300.5, 1400.5, 1500.5), as consecutive shifts of one nozzle.
        Movimento(Empresa, "Movimento_Bomba", #12/1/2026#, 1, 999, 11, "G ", 1000, 1250.5D, 5.499D)
        Movimento(Empresa, "Movimento_Bomba", #12/1/2026#, 1, 999, 12, "D ", 500, 600, 4.5D)
        Movimento(Empresa, "Movimento_Bomba", #12/1/2026#, 2, 1, 11, "G ", 1250.5D, 1300.5D, 5.499D)
        Movimento(Empresa, "Movimento_Bomba", #12/1/2026#, 2, 999, 11, "G ", 1300.5D, 1400.5D, 5.799D)
        Movimento(Empresa, "Movimento_Bomba", #12/2/2026#, 1, 999, 11, "G ", 1400.5D, 1500.5D, 5.799D)
        Dim lMovimento As New CadastroDLL.cMovimentoBomba
        ' The pump screen by fuel: "" is the last shift of any fuel.
        Assert.True(lMovimento.LocalizarUltimoCombustivel(Empresa, ""))
        ' "" matched the diesel and gasoline rows alike, and the last of them is the second day's
        ' period 1.
        Assert.Equal(#12/2/2026#, lMovimento.Data)
        Dim lTurnos As New List(Of String)
        ' Walking back by gasoline from the second day visits period 2 sub-till 999, then period 2
        ' sub-till 1, then period 1. So within a period the whole-period 999 sorts after numbered
        ' sub-tills. The loop stops when the method returns False.
        Do While lMovimento.LocalizarAnteriorCombustivel("G ")
            lTurnos.Add(Format(lMovimento.Data, "dd") & "/" & lMovimento.Periodo & "/" & lMovimento.SubCaixa)
        Loop
        Assert.Equal({"01/2/999", "01/2/1", "01/1/999"}, lTurnos.ToArray())
        ' From the earliest gasoline row, the next one forward is period 2 sub-till 1, the reverse
        ' of the walk above.
        Assert.True(lMovimento.LocalizarProximoCombustivel("G "))
        Assert.Equal(1S, lMovimento.SubCaixa)
        ' Nozzle 12 is the only diesel row, so there is no next diesel row.
        Assert.True(lMovimento.LocalizarPrimeiroCombustivel(Empresa, "D "))
        Assert.Equal(12S, lMovimento.CodigoBomba)
        Assert.False(lMovimento.LocalizarProximoCombustivel("D "))
        ' The argument after the period is 1 in these calls, matching the island the helper
        ' writes. With 2 in that slot, as in the Exists call below, no row matches.
        Assert.True(lMovimento.LocalizarDataCombustivel(Empresa, #12/1/2026#, 1, 1, 999, "G "))
        Assert.Equal(11S, lMovimento.CodigoBomba)
        Assert.False(lMovimento.ExisteMovimentoCombustivel(Empresa, #12/1/2026#, 1, 2, 999, "G "))

        ' The daily screen goes by date, period and sub-till over every island and fuel.
        Assert.True(lMovimento.LocalizarUltimo(Empresa))
        ' From the second day's only shift, the previous shift is the first day's period 2
        ' sub-till 999, again ranking 999 after sub-till 1.
        Assert.True(lMovimento.LocalizarMovimentoAnterior())
        Assert.Equal(New Object() {#12/1/2026#, 2S, 999S}, New Object() {lMovimento.Data, lMovimento.Periodo, lMovimento.SubCaixa})
        ' From period 1 sub-till 999, the next shift is period 2 sub-till 1.
        Assert.True(lMovimento.LocalizarDataPeriodo(Empresa, #12/1/2026#, 1, 999))
        Assert.True(lMovimento.LocalizarMovimentoProximo())
        Assert.Equal(New Object() {2S, 1S}, New Object() {lMovimento.Periodo, lMovimento.SubCaixa})
        ' The first row of the company has no earlier shift, so LocalizarMovimentoAnterior returns
        ' False.
        Assert.True(lMovimento.LocalizarPrimeiro(Empresa))
        Assert.False(lMovimento.LocalizarMovimentoAnterior())
        ' Nozzle 12 has one row, closing at 600, and that is its last reading.
        Assert.True(lMovimento.LocalizarUltimoMovimentoBico(Empresa, 12))
        Assert.Equal(600D, lMovimento.Encerrante)
    End Sub

    <Fact>
    Public Sub MovimentoBombaAberturaESubCaixaPeloTurnoAnterior()
        ' Company 908 with one nozzle, 21, over three shifts that close at 1250.5, 1300.5 and
        ' 1340.
        Movimento(908S, "Movimento_Bomba", #12/5/2026#, 1, 999, 21, "G ", 1000, 1250.5D, 5.499D)
        Movimento(908S, "Movimento_Bomba", #12/5/2026#, 2, 1, 21, "G ", 1250.5D, 1300.5D, 5.499D)
        Movimento(908S, "Movimento_Bomba", #12/5/2026#, 2, 2, 21, "G ", 1300.5D, 1340, 5.799D)
        ' A Data unlike any row's lets the last assertion show that the lookups below did not load
        ' a row into this object.
        Dim lMovimento As New CadastroDLL.cMovimentoBomba With {.Data = #1/1/2000#}
        ' A new shift opens at the nozzle's last closing before it; none before gives 0.
        Assert.Equal(1250.5D, lMovimento.LocalizarMovimentoBicoAntesDe(908S, #12/5/2026#, 2, 1, 1, 21))
        ' For sub-till 999 of period 2, the shift before it is sub-till 2, closing 1340, because
        ' 999 ranks after the numbered sub-tills.
        Assert.Equal(1340D, lMovimento.LocalizarMovimentoBicoAntesDe(908S, #12/5/2026#, 2, 1, 999, 21))
        ' Period 1 is the nozzle's first shift of the day, so nothing comes before it and the
        ' result is 0 rather than a failure.
        Assert.Equal(0D, lMovimento.LocalizarMovimentoBicoAntesDe(908S, #12/5/2026#, 1, 1, 999, 21))
        ' The price change closes the day so far (period 9, sub-till 999) ...
        Assert.Equal(1340D, lMovimento.EncerranteBicoAnatesDataPeriodo(908S, #12/5/2026#, 21, 9, 999))
        Assert.Equal(1300.5D, lMovimento.EncerranteBicoAnatesDataPeriodo(908S, #12/5/2026#, 21, 2, 2))
        ' ... in the next sub-till of the period, below the whole-period 999.
        Assert.Equal(3S, lMovimento.ProximoSubCaixa(908S, #12/5/2026#, 2))
        Movimento(908S, "Movimento_Bomba", #12/5/2026#, 2, 999, 21, "G ", 1340, 1400, 5.799D)
        Assert.Equal(3S, lMovimento.ProximoSubCaixa(908S, #12/5/2026#, 2))
        Assert.Equal(1S, lMovimento.ProximoSubCaixa(908S, #12/5/2026#, 1))
        ' The opening of period 2's first sub-till equals period 1's closing, 1250.5.
        Assert.Equal(1250.5D, lMovimento.AberturaPrimeiroSubCaixa(908S, #12/5/2026#, 2, 1, 21))
        ' Those lookups leave the row the screen holds as it was.
        Assert.Equal(#1/1/2000#, lMovimento.Data)
    End Sub

    <Fact>
    Public Sub MovimentoBombaAlteraExcluiPorTurnoEEmCadaTabela()
        ' Company 909 gets two fuels in Movimento_Bomba and one gasoline row in the LMC table,
        ' with closing 210 instead of 200, so the tables can be told apart.
        Movimento(909S, "Movimento_Bomba", #12/8/2026#, 1, 999, 31, "G ", 100, 200, 5)
        Movimento(909S, "Movimento_Bomba", #12/8/2026#, 1, 999, 32, "D ", 100, 150, 4)
        Movimento(909S, "Movimento_Bomba_LMC", #12/8/2026#, 1, 999, 31, "G ", 100, 210, 5)
        Dim lMovimento As New CadastroDLL.cMovimentoBomba
        ' The daily screen writes a row back by date, period, sub-till and nozzle.
        Assert.True(lMovimento.LocalizarCodigo(909S, #12/8/2026#, 1, 1, 999, 31))
        lMovimento.Encerrante = 220
        Assert.True(lMovimento.Alterar(909S, #12/8/2026#, 1S, 999S, 31S))
        Assert.True(lMovimento.LocalizarCodigo(909S, #12/8/2026#, 1, 1, 999, 31))
        Assert.Equal(220D, lMovimento.Encerrante)
        Assert.False(lMovimento.LocalizarCodigo(909S, #12/8/2026#, 1, 2, 999, 31))
        ' The same class reads the LMC book's table when pointed at it.
        Dim lLMC As New CadastroDLL.cMovimentoBomba With {.NomeTabela = "Movimento_Bomba_LMC"}
        Assert.True(lLMC.LocalizarCodigo(909S, #12/8/2026#, 1, 1, 999, 31))
        Assert.Equal(210D, lLMC.Encerrante)
        Assert.False(lLMC.LocalizarCodigo(909S, #12/8/2026#, 1, 1, 999, 32))
        Assert.Equal(1, lLMC.MontaDS("SELECT * FROM Movimento_Bomba_LMC WHERE Empresa = 909").Tables("Movimento_Bomba_LMC").Rows.Count)
        ' Deleting one fuel of a shift keeps the others; deleting the shift removes all.
        Assert.True(lMovimento.ExcluirMovimentoCombustivel(909S, #12/8/2026#, 1, 1, 999, "D "))
        Assert.False(lMovimento.ExisteMovimentoCombustivel(909S, #12/8/2026#, 1, 1, 999, "D "))
        Assert.True(lMovimento.ExisteMovimentoCombustivel(909S, #12/8/2026#, 1, 1, 999, "G "))
        Assert.True(lMovimento.ExcluirMovimento(909S, #12/8/2026#, 1, 1, 999))
        Assert.False(lMovimento.LocalizarData(909S, #12/8/2026#, 1, 1, 999))
        Assert.True(lLMC.LocalizarData(909S, #12/8/2026#, 1, 1, 999))
    End Sub

    <Fact>
    Public Sub ConciliacaoSomaMedicaoEntradaAfericaoEVenda()
        ' Company 907 keeps these sums free of other tests' rows.
        Const Outra As Short = 907
        ' On the first day, gasoline tanks 1 and 2 give 8000 + 2000.5 = 10000.5. Diesel's 700 and
        ' the later 4000 are not counted, and a day with no measurement sums to 0.
        For Each lTanque As Object() In {New Object() {1S, "G ", 8000D}, New Object() {2S, "G ", 2000.5D}, New Object() {3S, "D ", 700D}}
            Call New CadastroDLL.cMedicaoCombustivel With {.Empresa = Outra, .Data = #11/1/2026#, .NumeroTanque = lTanque(0), .TipoCombustivel = lTanque(1), .Quantidade = lTanque(2)}.Incluir()
        Next
        Call New CadastroDLL.cMedicaoCombustivel With {.Empresa = Outra, .Data = #11/3/2026#, .NumeroTanque = 1, .TipoCombustivel = "G ", .Quantidade = 4000}.Incluir()
        Dim lMedicao As New CadastroDLL.cMedicaoCombustivel
        Assert.Equal(10000.5D, lMedicao.TotalCombustivel(Outra, "G ", #11/1/2026#))
        Assert.Equal(0D, lMedicao.TotalCombustivel(Outra, "G ", #11/2/2026#))
        Assert.True(lMedicao.LocalizarUltimo(Outra))
        Assert.Equal(#11/3/2026#, lMedicao.Data)

        ' The same object is inserted twice with only the date changed, giving two rows of 5000.
        ' Each range includes both ends, so 5000 + 5000 = 10000. Diesel has none, so it totals 0.
        Dim lEntrada As New CadastroDLL.cEntradaCombustivel With {.Empresa = Outra, .Data = #11/1/2026#, .TipoCombustivel = "G ", .NumeroNota = "1", .Item = 1, .Quantidade = 5000, .ValorLitro = 4.2D}
        Assert.True(lEntrada.Incluir())
        lEntrada.Data = #11/3/2026#
        Assert.True(lEntrada.Incluir())
        Assert.Equal(10000D, lEntrada.TotalQuantidade(Outra, "G ", #11/1/2026#, #11/2/2026#) + lEntrada.TotalQuantidade(Outra, "G ", #11/3/2026#, #11/3/2026#))
        Assert.Equal(0D, lEntrada.TotalQuantidade(Outra, "D ", #11/1/2026#, #11/3/2026#))

        Dim lAfericao As New CadastroDLL.cMovimentoAfericao With {.Empresa = Outra, .Data = #11/1/2026#, .Periodo = 1, .CodigoBomba = 1, .TipoCombustivel = "G ", .Quantidade = 20, .PrecoCusto = 4.2D, .PrecoVenda = 5.5D}
        Assert.True(lAfericao.Incluir())
        ' The object is reused with period, fuel and price changed, so the second row is 20 litres
        ' of diesel in period 2.
        lAfericao.Periodo = 2 : lAfericao.TipoCombustivel = "D " : lAfericao.PrecoVenda = 4.5D
        Assert.True(lAfericao.Incluir())
        ' The last two arguments appear to bound the periods: 1 to 9 takes both rows and 2 to 9
        ' only the diesel. "" takes every fuel, so 20 + 20 = 40. Sales are 20 × 5.5 + 20 × 4.5 =
        ' 200 and gasoline cost is 20 × 4.2 = 84.
        Assert.Equal(20D, lAfericao.TotalQtdData(Outra, "G ", #11/1/2026#, #11/1/2026#, 1, 9))
        Assert.Equal(40D, lAfericao.TotalQtdData(Outra, "", #11/1/2026#, #11/1/2026#, 1, 9))
        Assert.Equal(20D, lAfericao.TotalQtdData(Outra, "", #11/1/2026#, #11/1/2026#, 2, 9))
        Assert.Equal(200D, lAfericao.TotalVendaData(Outra, "", #11/1/2026#, #11/1/2026#, 1, 9))
        Assert.Equal(84D, lAfericao.TotalCustoData(Outra, "G ", #11/1/2026#, #11/1/2026#, 1, 9))

        Dim lVenda As New CadastroDLL.cMovimentoBomba
        ' These rows carry QuantidadeSaida directly, with no readings. Gasoline sums 250.5 + 100 +
        ' 50 = 400.5 over both days, or 350.5 on the first day alone.
        For Each lTurno As Object() In {New Object() {#11/1/2026#, 1S, 11S, "G ", 250.5D, 5.499D}, New Object() {#11/1/2026#, 2S, 11S, "G ", 100D, 5.799D},
                                        New Object() {#11/1/2026#, 2S, 12S, "D ", 100D, 4.5D}, New Object() {#11/2/2026#, 1S, 11S, "G ", 50D, 5.799D}}
            Call New CadastroDLL.cMovimentoBomba With {.Empresa = Outra, .Data = lTurno(0), .Periodo = lTurno(1), .NumeroIlha = 1, .SubCaixa = 999, .CodigoBomba = lTurno(2),
                                                       .TipoCombustivel = lTurno(3), .QuantidadeSaida = lTurno(4), .PrecoCusto = 4.2D, .PrecoVenda = lTurno(5)}.Incluir()
        Next
        Assert.Equal(400.5D, lVenda.TotalQuantidadeVendaData(Outra, "G ", #11/1/2026#, #11/2/2026#))
        Assert.Equal(350.5D, lVenda.TotalQuantidadeVendaData(Outra, "G ", #11/1/2026#, #11/1/2026#))
        ' 250.5 x 5.499 + 100 x 5.799 + 100 x 4.5 + 50 x 5.799
        Assert.Equal(2697.3495D, lVenda.TotalValorVendaPeriodo(Outra, #11/1/2026#, #11/2/2026#, "", 1, 9))
        ' Gasoline in period 2 of the first day only is 100 × 5.799 = 579.9. Gasoline cost over
        ' both days is 400.5 × 4.2 = 1682.1.
        Assert.Equal(579.9D, lVenda.TotalValorVendaPeriodo(Outra, #11/1/2026#, #11/1/2026#, "G ", 2, 2))
        Assert.Equal(1682.1D, lVenda.TotalCustoVendaPeriodo(Outra, #11/1/2026#, #11/2/2026#, "G ", 1, 9))
    End Sub

    <Fact>
    Public Sub EntradaCombustivelUltimaAteADataENotasDoFornecedor()
        ' All rows are from supplier 77. Invoice 100 has items 1 and 2 on one date, invoice 101
        ' comes two days later, and invoice 102 is dated 30 days ahead at 9.00.
        Dim lEntradas As Object()() = {New Object() {#11/10/2024#, "100", 1S, 4.1D}, New Object() {#11/10/2024#, "100", 2S, 4.15D},
                                       New Object() {#11/12/2024#, "101", 1S, 4.3D}, New Object() {Today.AddDays(30), "102", 1S, 9D}}
        For Each lLinha As Object() In lEntradas
            Assert.True(New CadastroDLL.cEntradaCombustivel With {.NomeTabela = "Entrada_Combustivel_LMC", .Empresa = Empresa, .Data = lLinha(0), .TipoCombustivel = "G ",
                                                                  .NumeroNota = lLinha(1), .Item = lLinha(2), .ValorLitro = lLinha(3), .CodigoFornecedor = 77, .Quantidade = 1000}.Incluir())
        Next
        Dim lEntrada As New CadastroDLL.cEntradaCombustivel With {.NomeTabela = "Entrada_Combustivel_LMC"}
        ' The new price is checked against the latest entry up to now, not one dated later.
        Assert.True(lEntrada.LocalizarUltimoCombustivel(Empresa, Now, "G "))
        Assert.Equal(4.3D, lEntrada.ValorLitro)
        Assert.True(lEntrada.LocalizarUltimoCombustivel(Empresa, #11/11/2024#, "G "))
        Assert.Equal(4.15D, lEntrada.ValorLitro)
        Assert.False(lEntrada.LocalizarUltimoCombustivel(Empresa, #11/9/2024#, "G "))
        ' Four rows but three invoices, so the count is per invoice. A new object without
        ' NomeTabela gives 0, so the count follows the table the object points at.
        Assert.Equal(3, lEntrada.ExisteNfFornecedor(Empresa, 77))
        Assert.Equal(0, New CadastroDLL.cEntradaCombustivel().ExisteNfFornecedor(Empresa, 77))
        ' The database updates number a line in its invoice and give it the fuel's product.
        Assert.True(lEntrada.zzConversaoDefineOrdem(Empresa, #11/10/2024#, "G ", "100", 2, 2))
        Assert.True(lEntrada.zzConversaoDefineCodigoProduto(Empresa, #11/10/2024#, "G ", "100", 2, 50))
        Assert.True(lEntrada.LocalizarCodigo(Empresa, #11/10/2024#, "G ", "100", 2S))
        Assert.Equal(New Object() {2S, 50}, New Object() {lEntrada.Ordem, lEntrada.CodigoProduto})
        ' Alterar writes the tank number by the full key, and a direct query on the bracketed
        ' column confirms 3.
        lEntrada.NumeroTanque = 3
        Assert.True(lEntrada.Alterar(Empresa, #11/10/2024#, "G ", "100", 2S))
        Assert.Equal(3, CInt(Ambiente.Consulta("SELECT [Numero do Tanque] FROM Entrada_Combustivel_LMC WHERE Empresa = " & Empresa & " AND Item = 2 AND [Numero da Nota] = '100'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AbastecimentoPorBicoDataEHoraDigitadas()
        ' CDate reads these strings by the current culture, and "15/12/2026" can only parse with
        ' the day first. Bico "04" converts to 4.
        Dim lAbastecimento As New CadastroDLL.cMovimentoAbastecimento With {.Empresa = Empresa, .Bico = "04", .Data = CDate("15/12/2026"), .Hora = CDate("10:30:00"),
            .TempoAbastecimento = "11111", .ValorUnitario = 5.499D, .Quantidade = 20, .ValorTotal = 109.98D, .TipoCombustivel = "G ", .NumeroAbastecimento = "",
            .StringAutomacao = "", .DocumentoGerado = "", .ComplementoDocumentoGerado = ""}
        Assert.True(lAbastecimento.Incluir())
        lAbastecimento.Bico = 2
        ' The same fill is inserted again with only the nozzle changed to 2, sharing date and
        ' time.
        Assert.True(lAbastecimento.Incluir())
        Dim lLido As New CadastroDLL.cMovimentoAbastecimento
        ' The screen keys a fill by the date and time shown in its labels.
        Assert.True(lLido.LocalizarCodigo(Empresa, Val("04"), "15/12/2026", "10:30:00"))
        Assert.Equal(New TimeSpan(10, 30, 0), lLido.Hora.TimeOfDay)
        ' Settling it by a note is written back under the key it was read by.
        lLido.Acerto = True : lLido.NumeroCupom = 1 : lLido.DocumentoGerado = "NT"
        ' The row is written back under the nozzle, date and time it was read with.
        Assert.True(lLido.Alterar(Empresa, lLido.Bico, lLido.Data, lLido.Hora))
        ' Both fills share date and time, and the last is nozzle 4 with the previous one 2, so
        ' nozzle ranks within the same moment.
        Assert.True(lLido.LocalizarUltimo(Empresa))
        Assert.Equal(New Object() {4S, True, "NT"}, New Object() {lLido.Bico, lLido.Acerto, lLido.DocumentoGerado})
        Assert.True(lLido.LocalizarAnterior())
        Assert.Equal(2S, lLido.Bico)
        Assert.True(lLido.Excluir(Empresa, Val("04"), "15/12/2026", "10:30:00"))
        Assert.False(lLido.LocalizarCodigo(Empresa, 4, "15/12/2026", "10:30:00"))
    End Sub

    <Fact>
    Public Sub SolicitacaoAutomacaoNumeradaEAcompanhadaAteAprovar()
        ' Every follow-up hour starts at "00:00:00", which the checks below treat as not yet
        ' happened. The NSU set here does not survive Incluir.
        Dim lSolicitacao As New CadastroDLL.cSolicitacaoFuncaoAutomacao With {.NSU = 1, .DataSolicitacao = Today, .HoraSolicitacao = Format(Now, "HH:mm:ss"),
            .TipoOperacao = "AUTOMACAO ALTERA PRECO", .CodigoEmpresa = Empresa, .Texto = "1|@|5499|@|", .HoraAnalise = "00:00:00", .HoraAprovacao = "00:00:00",
            .HoraCancelamentoHost = "00:00:00", .HoraConfirmacaoAC = "00:00:00", .HoraCancelamentoAC = "00:00:00", .Mensagem = ""}
        Assert.True(lSolicitacao.Incluir())
        ' The second Incluir of the same object gets the next NSU, so numbering is assigned on
        ' insert.
        Dim lNSU As Integer = lSolicitacao.NSU
        Assert.True(lSolicitacao.Incluir())
        Assert.Equal(lNSU + 1, lSolicitacao.NSU)
        Dim lAcompanha As New CadastroDLL.cSolicitacaoFuncaoAutomacao
        ' A fresh object asked about the new NSU sees it neither in analysis nor approved.
        Assert.False(lAcompanha.VerificaSeEstaEmAnalise(lNSU))
        Assert.False(lAcompanha.VerificaSeEstaAprovado(lNSU))
        ' Unanswered, as the screen's timeout test sees it.
        Assert.True(lAcompanha.HoraAprovacao = CDate("00:00:00") And lAcompanha.HoraCancelamentoHost = CDate("00:00:00"))
        ' The automation program takes the request into analysis, then approves it.
        Dim lConexao As New CadastroDLL.CConexao
        Assert.True(lConexao.ExecutaComandoSQLSemRetorno("UPDATE SolicitacaoFuncaoAutomacao SET [Hora da Analise] = '10:00:01', Mensagem = 'Em analise' WHERE NSU = " & lNSU, 30))
        ' Setting [Hora da Analise] alone turns analysis on and exposes the message, while
        ' approval stays False until [Hora da Aprovacao] is set.
        Assert.True(lAcompanha.VerificaSeEstaEmAnalise(lNSU))
        Assert.Equal("Em analise", lAcompanha.BuscaMensagem(lNSU))
        Assert.False(lAcompanha.VerificaSeEstaAprovado(lNSU))
        Assert.True(lConexao.ExecutaComandoSQLSemRetorno("UPDATE SolicitacaoFuncaoAutomacao SET [Hora da Aprovacao] = '10:00:05' WHERE NSU = " & lNSU, 30))
        Assert.True(lAcompanha.VerificaSeEstaAprovado(lNSU))
        Assert.False(lAcompanha.VerificaSeEstaCanceladoHost(lNSU))
        ' DefineHoraConfirmacaoAC stores the time, and LocalizarNSU reads back 10:00:07 as its
        ' time of day.
        Assert.True(lAcompanha.DefineHoraConfirmacaoAC(lNSU, #10:00:07 AM#))
        Assert.True(lAcompanha.LocalizarNSU(lNSU))
        Assert.Equal(New TimeSpan(10, 0, 7), lAcompanha.HoraConfirmacaoAC.TimeOfDay)
        ' An NSU with no row gives False on writing and an empty message on reading.
        Assert.False(lAcompanha.DefineHoraCancelamentoAC(lNSU + 9, Now))
        Assert.Equal("", lAcompanha.BuscaMensagem(lNSU + 9))
    End Sub

End Class
