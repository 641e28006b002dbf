''' <summary>Products and stock: the product register with its stock per company, the groups and
''' rates, the entry notes, the sales of products and their totals, the internal transfers and the
''' purchase orders, through the data classes as the screens call them.</summary>
Public Class ProdutoTests

    ''' <summary>
    ''' Company code the tests write under; Empresa + 1S gives the second company, 905, which the
    ''' raw SQL checks below name directly.
    ''' </summary>
    Private Const Empresa As Short = 904

    Public Sub New()
        ' xUnit builds a new instance for each Fact, so this preparation runs before every test.
        Ambiente.Prepara()
    End Sub

    ''' <summary>A product as the register screen fills it, added in the test company.</summary>
    Private Shared Function Produto(ByVal pCodigo As Integer, ByVal pNome As String, ByVal pGrupo As Short, ByVal pPrecoVenda As Decimal) As CadastroDLL.cProduto
        ' The bar code is "789" followed by the product code, so product 911 gets "789911", which
        ' the search test uses.
        Dim lProduto As New CadastroDLL.cProduto With {.Codigo = pCodigo, .Nome = pNome, .Unidade = "UN", .CodigoBarra = "789" & pCodigo, .CodigoGrupo = pGrupo,
            .CodigoSubGrupo = 1, .CodigoAliquota = 1, .PrecoCusto = 2, .PrecoVenda = pPrecoVenda, .DataUltimaCompra = #12/1/2026#, .DataAlteracao = Now,
            .ExclusivoLoja = True, .TipoCombustivel = "  ", .CodigoNCM = "27101932", .CEST = ""}
        ' Every product a test needs goes through this assertion, so a failed insert stops the
        ' test here and not at a later lookup.
        Assert.True(lProduto.Incluir(Empresa))
        Return lProduto
    End Function

    <Fact>
    Public Sub ProdutoIncluidoGanhaEstoqueESubEstoquesNaEmpresa()
        Produto(901, "OLEO 20W50", 1, 25.5D)
        Dim lEstoque As New CadastroDLL.cEstoque
        ' Including the product also gave company 904 a stock row, with quantity 0 and the
        ' product's sale price, without any separate stock call.
        Assert.True(lEstoque.LocalizarCodigo(Empresa, 901))
        Assert.Equal(0D, lEstoque.Quantidade)
        Assert.Equal(25.5D, lEstoque.PrecoVenda)
        ' Sub-stock types 1 to 3 each got a row when the product was included.
        For lTipo As Short = 1 To 3
            Assert.True(New CadastroDLL.cSubEstoque().LocalizarCodigo(Empresa, 901, lTipo))
        Next
        ' The repair the screen offers for a company without the stock row.
        Assert.False(lEstoque.LocalizarCodigo(Empresa + 1S, 901))
        ' IncluiEstoqueEmpresa creates the missing stock row for company 905 only, after the
        ' lookup above found none there.
        Assert.True(lEstoque.IncluiEstoqueEmpresa(Empresa + 1S, 901))
        Assert.True(New CadastroDLL.cEstoque().LocalizarCodigo(Empresa + 1S, 901))
    End Sub

    <Fact>
    Public Sub ProdutoPorCodigoNomeBarraEAbaixoDoLimite()
        Produto(911, "FILTRO DE AR", 2, 30)
        Produto(912, "FILTRO DE OLEO", 2, 20)
        ' Code 9100 lies above the 9000 limit, so LocalizarUltimoMenorQue(9000) must skip it.
        Produto(9100, "PRODUTO ACIMA DO LIMITE", 2, 1)
        Dim lProduto As New CadastroDLL.cProduto
        Assert.True(lProduto.LocalizarNome("FILTRO DE OLEO"))
        Assert.Equal(912, lProduto.Codigo)
        Assert.True(lProduto.LocalizarCodigoBarra("789911"))
        Assert.Equal("FILTRO DE AR", lProduto.Nome)
        Assert.Equal(#12/1/2026#, lProduto.DataUltimaCompra)
        ' Returns the highest code below the limit, so the result is a code under 9000 such as
        ' 912, never 9100.
        Assert.True(lProduto.LocalizarUltimoMenorQue(9000))
        Assert.True(lProduto.Codigo < 9000)
        ' The limit is exclusive: with 912 as the limit the result is 911, not 912.
        Assert.True(lProduto.LocalizarUltimoMenorQue(912))
        Assert.Equal(911, lProduto.Codigo)
        Assert.False(lProduto.LocalizarCodigoBarra("000"))
    End Sub

    <Fact>
    Public Sub AlterarProdutoRegravaOPrecoNaEmpresaOuEmTodas()
        Dim lProduto As CadastroDLL.cProduto = Produto(921, "ADITIVO", 1, 10)
        Assert.True(New CadastroDLL.cEstoque().IncluiEstoqueEmpresa(Empresa + 1S, 921))
        lProduto.PrecoVenda = 12
        ' The second argument is the company whose stock price is rewritten; only 904 moves to 12,
        ' and 905 keeps the 10 it got from the product.
        Assert.True(lProduto.Alterar(921, Empresa, Empresa))
        Dim lEstoque As New CadastroDLL.cEstoque
        Assert.True(lEstoque.LocalizarCodigo(Empresa, 921))
        Assert.Equal(12D, lEstoque.PrecoVenda)
        Assert.True(lEstoque.LocalizarCodigo(Empresa + 1S, 921))
        Assert.Equal(10D, lEstoque.PrecoVenda)
        lProduto.PrecoVenda = 13
        lProduto.Nome = "ADITIVO RADIADOR"
        ' With 0 as the company, the price goes to every company's stock row, so 905 now reads 13
        ' as well.
        Assert.True(lProduto.Alterar(921, 0S, Empresa))
        Assert.True(lEstoque.LocalizarCodigo(Empresa + 1S, 921))
        Assert.Equal(13D, lEstoque.PrecoVenda)
        Assert.True(New CadastroDLL.cProduto().LocalizarNome("ADITIVO RADIADOR"))
        ' The company's own price, as the price screen writes it.
        lEstoque.PrecoVenda = 14
        Assert.True(lEstoque.Alterar(Empresa + 1S, 921))
        ' The check reads the table directly; 905 is Empresa + 1S.
        Assert.Equal(14D, Ambiente.Consulta("SELECT [Preco de Venda] FROM Estoque WHERE Empresa = 905 AND [Codigo do Produto2] = 921").Rows(0)(0))
        Assert.True(lProduto.Excluir(921))
        Assert.False(lProduto.LocalizarCodigo(921))
    End Sub

    <Fact>
    Public Sub QuantidadesDoEstoqueSubEstoqueEEstoquePadrao()
        Produto(931, "GRAXA", 1, 8)
        Dim lEstoque As New CadastroDLL.cEstoque
        Assert.True(lEstoque.Adicionar(Empresa, 931, 10))
        Assert.True(lEstoque.Subtrair(Empresa, 931, 2.5D))
        ' The flag True adds: 10 - 2.5 + 1 gives the 8.5 checked below.
        Assert.True(lEstoque.AlterarQuantidade(Empresa, 931, 1, True))
        Assert.True(lEstoque.LocalizarCodigo(Empresa, 931))
        Assert.Equal(8.5D, lEstoque.Quantidade)
        ' Code 939 was never included and has no stock row, so Adicionar returns False and does
        ' not create one.
        Assert.False(lEstoque.Adicionar(Empresa, 939, 1))
        Dim lSubEstoque As New CadastroDLL.cSubEstoque
        Assert.True(lSubEstoque.AlterarQuantidade(Empresa, 931, 2S, 4, True))
        ' Here False subtracts, so sub-stock 2 holds 4 - 1 = 3.
        Assert.True(lSubEstoque.AlterarQuantidade(Empresa, 931, 2S, 1, False))
        Assert.True(lSubEstoque.LocalizarCodigo(Empresa, 931, 2S))
        Assert.Equal(3D, lSubEstoque.Quantidade)
        Assert.True(lSubEstoque.LocalizarCodigo(Empresa, 931, 1S))
        ' Sub-stock 1 is untouched by the changes to sub-stock 2 and keeps its 0.
        Assert.Equal(0D, lSubEstoque.Quantidade)

        Dim lPadrao As New CadastroDLL.cEstoquePadrao With {.Empresa = Empresa, .CodigoProduto = 931, .Observacao = ""}
        For lTipo As Short = 1 To 3
            lPadrao.CodigoTipoSubEstoque = lTipo
            ' Each type gets its own quantity: 2, 4 and 6.
            lPadrao.Quantidade = lTipo * 2
            Assert.True(lPadrao.Incluir())
        Next
        ' ExcluirProduto removes the rows for all three types at once, which the count of 0
        ' confirms.
        Assert.True(lPadrao.ExcluirProduto(Empresa, 931))
        Assert.Equal(0L, Ambiente.Consulta("SELECT COUNT(1) FROM EstoquePadrao WHERE [Codigo do Produto] = 931").Rows(0)(0))
        ' With nothing left to delete, ExcluirProduto returns False.
        Assert.False(lPadrao.ExcluirProduto(Empresa, 931))
    End Sub

    <Fact>
    Public Sub GrupoNavegaPelaChaveEAliquotaPelaSerieDaEcf()
        ' The groups are inserted out of order; the navigation below follows the code, not the
        ' order of insertion.
        For Each lCodigo As Short In {903, 901, 902}
            Assert.True(New CadastroDLL.cGrupo With {.Codigo = lCodigo, .Nome = "GRUPO " & lCodigo, .CfopEntrada = "1102", .CstEntrada = "060", .AliquotaPis = 1.65D}.Incluir())
        Next
        Dim lGrupo As New CadastroDLL.cGrupo
        ' LocalizarUltimo lands on 903, the highest code, although 902 was inserted last.
        Assert.True(lGrupo.LocalizarUltimo())
        Assert.Equal(903S, lGrupo.Codigo)
        Assert.True(lGrupo.LocalizarAnterior())
        Assert.Equal(902S, lGrupo.Codigo)
        Assert.True(lGrupo.LocalizarNome("GRUPO 901"))
        ' LocalizarProximo moves from 901, found by name, to the next code, 902, and loads all its
        ' fields, the PIS rate among them.
        Assert.True(lGrupo.LocalizarProximo())
        Assert.Equal(902S, lGrupo.Codigo)
        Assert.Equal(1.65D, lGrupo.AliquotaPis)
        lGrupo.Nome = "CONVENIENCIA"
        ' The screen passes the code as typed.
        Assert.True(lGrupo.Alterar("902"))
        Assert.True(lGrupo.LocalizarCodigo(902S))
        Assert.Equal("CONVENIENCIA", lGrupo.Nome)
        ' Excluir also takes the code as text; after it, 902 is the last group.
        Assert.True(lGrupo.Excluir("903"))
        Assert.True(lGrupo.LocalizarUltimo())
        Assert.Equal(902S, lGrupo.Codigo)

        ' The same rate code 7 is stored under two ECF series, with different fiscal codes, so the
        ' lookups below must give the series to tell them apart.
        Assert.True(New CadastroDLL.cAliquota With {.SerieECF = "ECF904A", .Codigo = 7, .Nome = "ICMS 17%", .CodigoFiscal = "T01", .Aliquota = 17}.Incluir())
        Assert.True(New CadastroDLL.cAliquota With {.SerieECF = "ECF904B", .Codigo = 7, .Nome = "ICMS 17%", .CodigoFiscal = "T03", .Aliquota = 17}.Incluir())
        Dim lAliquota As New CadastroDLL.cAliquota
        Assert.True(lAliquota.LocalizarCodigo("ECF904B", 7S))
        Assert.Equal("T03", lAliquota.CodigoFiscal)
        Assert.True(lAliquota.LocalizarNome("ECF904A", "ICMS 17%"))
        Assert.Equal("T01", lAliquota.CodigoFiscal)
        ' A name lookup in a series with no such rate fails, even though the name exists in other
        ' series.
        Assert.False(lAliquota.LocalizarNome("ECF904C", "ICMS 17%"))
        ' The lookup by code alone matches a row in either series; only the rate, 17 in both, is
        ' checked, not which series it returned.
        Assert.True(lAliquota.LocalizarCodigoAliquota(7S))
        Assert.Equal(17D, lAliquota.Aliquota)
        Assert.True(lAliquota.Excluir("ECF904A", "7"))
        Assert.False(lAliquota.LocalizarCodigo("ECF904A", 7S))
    End Sub

    <Fact>
    Public Sub NotaDeEntradaPelaChaveComDataEmTextoETotaisDeEntrada()
        Dim lCabecalho As New CadastroDLL.cEntradaProdutoCabecalho With {.Empresa = Empresa, .DataEntrada = #3/10/2026#, .NumeroDocumento = "1500", .CodigoFornecedor = 7,
            .TipoEntrada = "1", .SubEstoque = 1, .TotalProduto = 100, .TotalNota = 100, .DataDigitacao = #3/10/2026#, .CodigoUsuario = 1, .Observacao = ""}
        Assert.True(lCabecalho.Incluir())
        lCabecalho.DataEntrada = #3/12/2026#
        lCabecalho.NumeroDocumento = "1501"
        Assert.True(lCabecalho.Incluir())
        ' A note for the same supplier in company 905, which the per-company counts and lookups
        ' below must ignore.
        Assert.True(New CadastroDLL.cEntradaProdutoCabecalho With {.Empresa = Empresa + 1S, .DataEntrada = #3/20/2026#, .NumeroDocumento = "1", .CodigoFornecedor = 7}.Incluir())
        Dim lNota As New CadastroDLL.cEntradaProdutoCabecalho
        ' The last note is 1501, dated 3/12, after 1500's 3/10.
        Assert.True(lNota.LocalizarUltimo(Empresa))
        Assert.Equal("1501", lNota.NumeroDocumento)
        ' Counts only company 904's notes from supplier 7, so the result is 2 and not 3.
        Assert.Equal(2, lNota.ExisteNfFornecedor(Empresa, 7))
        Assert.Equal(0, lNota.ExisteNfFornecedor(Empresa, 8))
        ' The entry screen passes the date as its box shows it.
        Assert.True(lNota.LocalizarCodigo(Empresa, "10/03/2026", "1500"))
        Assert.Equal(100D, lNota.TotalNota)
        Assert.True(lNota.Excluir(Empresa, "10/03/2026", "1500"))
        ' The Date overload of LocalizarCodigo finds nothing once the text-date Excluir has
        ' removed the note.
        Assert.False(lNota.LocalizarCodigo(Empresa, #3/10/2026#, "1500"))

        ' Lines of a normal note, a correction in sub-stock 2 and two inventory counts.
        Dim lLinhas As Object()() = {New Object() {#3/1/2026#, "1", 1S, 5D}, New Object() {#3/15/2026#, "1", 1S, 7D}, New Object() {#3/16/2026#, "2", 2S, 3D},
                                     New Object() {#3/1/2026#, "3", 1S, 40D}, New Object() {#4/1/2026#, "3", 1S, 48D}, New Object() {#4/1/2026#, "1", 1S, 9D}}
        ' Each line gets its own document, NF0 to NF5, so NF1 is the 3/15 line of 7 units.
        For lIndice As Integer = 0 To lLinhas.Length - 1
            Assert.True(New CadastroDLL.cEntradaProduto With {.Empresa = Empresa, .DataEntrada = lLinhas(lIndice)(0), .NumeroDocumento = "NF" & lIndice, .CodigoProduto = 941,
                .TipoEntrada = lLinhas(lIndice)(1), .SubEstoque = lLinhas(lIndice)(2), .Quantidade = lLinhas(lIndice)(3), .CustoUnitarioBruto = 2, .PrecoCusto = 2}.Incluir())
        Next
        Dim lEntrada As New CadastroDLL.cEntradaProduto
        ' March lines with no type filter and sub-stock 0: 5 + 7 + 3 = 15; both type "3" counts
        ' are left out, the 4/1 line is outside the range.
        Assert.Equal(15D, lEntrada.TotalQtdData(Empresa, #3/1/2026#, #3/31/2026#, 941, "", 0))
        ' Only type "1" in March: 5 + 7 = 12; the correction of 3 is type "2".
        Assert.Equal(12D, lEntrada.TotalQtdData(Empresa, #3/1/2026#, #3/31/2026#, 941, "1", 0))
        ' Sub-stock 2 holds only the correction, so the total is 3.
        Assert.Equal(3D, lEntrada.TotalQtdData(Empresa, #3/1/2026#, #3/31/2026#, 941, "", 2))
        ' The inventory total takes type "3" lines of that exact date: 40 on 3/1 and 48 on 4/1;
        ' the 9 of type "1" on 4/1 does not count.
        Assert.Equal(40D, lEntrada.TotalQtdInventario(Empresa, #3/1/2026#, 941))
        Assert.Equal(48D, lEntrada.TotalQtdInventario(Empresa, #4/1/2026#, 941))
        ' No inventory was taken on 3/15, so the result is 0, not the 40 from an earlier date.
        Assert.Equal(0D, lEntrada.TotalQtdInventario(Empresa, #3/15/2026#, 941))

        ' The cost the note's extras spread over a line is written back by its key.
        Assert.True(lEntrada.LocalizarCodigo(Empresa, #3/15/2026#, 941, "NF1"))
        lEntrada.PrecoCusto = 2.1D
        ' 14.7 is 7 units at the new cost of 2.1.
        lEntrada.TotalCusto = 14.7D
        Assert.True(lEntrada.Alterar(Empresa, #3/15/2026#, 941, "NF1"))
        Assert.True(lEntrada.LocalizarCodigo(Empresa, #3/15/2026#, 941, "NF1"))
        ' Alterar rewrote the cost and total but left the gross unit cost at its 2.
        Assert.Equal(2D, lEntrada.CustoUnitarioBruto)
        Assert.Equal(14.7D, lEntrada.TotalCusto)
        Assert.True(lEntrada.ExisteProduto(Empresa, 941))
        Assert.True(lEntrada.ExcluirDataDocumento(Empresa, #3/15/2026#, "NF1"))
        ' Deleting NF1 takes its 7 out of March: 15 - 7 = 8.
        Assert.Equal(8D, lEntrada.TotalQtdData(Empresa, #3/1/2026#, #3/31/2026#, 941, "", 0))
        Assert.False(lEntrada.ExisteProduto(Empresa + 1S, 941))
    End Sub

    ''' <summary>A sale of products as the complementary coupon writes it.</summary>
    Private Shared Sub Venda(ByVal pData As Date, ByVal pPeriodo As Short, ByVal pProduto As Integer, ByVal pQuantidade As Decimal, ByVal pCusto As Decimal, ByVal pVenda As Decimal)
        Dim lVenda As New CadastroDLL.cMovimentoLubrificante
        With lVenda
            .Empresa = Empresa
            .Data = pData
            .Periodo = pPeriodo
            .NumeroIlha = 1
            .TipoMovimento = 1
            .CodigoTipoSubEstoque = 2
            .CodigoProduto2 = pProduto
            .CodigoFuncionario = 1
            ' The order number is taken before the insert, so each sale for the same date and
            ' period gets the next one: the two 5/1 period 1 sales get 1 and 2.
            .OrdemDigitacao = .ProximaOrdem(Empresa, pData, pPeriodo, 1, 1, 2)
            .Quantidade = pQuantidade
            .ValorCusto = pCusto
            .ValorVenda = pVenda
            ' The total is quantity times sale price; the cost is stored per unit.
            .ValorTotal = pQuantidade * pVenda
        End With
        Assert.True(lVenda.Incluir())
    End Sub

    <Fact>
    Public Sub VendaDeProdutosSomaPorProdutoEGrupo()
        Produto(951, "LUBRIFICANTE A", 951, 20)
        Produto(952, "LUBRIFICANTE B", 951, 30)
        Produto(953, "ACESSORIO", 952, 5)
        Venda(#5/1/2026#, 1, 951, 2, 12, 20)
        Venda(#5/1/2026#, 1, 952, 1, 18, 30)
        Venda(#5/2/2026#, 2, 951, 3, 12, 20)
        Venda(#5/2/2026#, 3, 953, 4, 2, 5)
        Venda(#6/1/2026#, 1, 951, 10, 12, 20)
        Dim lVenda As New CadastroDLL.cMovimentoLubrificante
        ' After the two 5/1 period 1 sales the next order is 3; a date with no sales, 5/3, starts
        ' at 1.
        Assert.Equal(3S, lVenda.ProximaOrdem(Empresa, #5/1/2026#, 1, 1, 1, 2))
        Assert.Equal(1S, lVenda.ProximaOrdem(Empresa, #5/3/2026#, 1, 1, 1, 2))
        ' Product 951 in May, periods 1 to 9: 2 + 3 = 5; the 10 units in June fall outside.
        Assert.Equal(5D, lVenda.TotalQtdProduto(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 9))
        ' Periods 1 to 1 keep only the 5/1 sale of 2.
        Assert.Equal(2D, lVenda.TotalQtdProduto(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 1))
        ' Group 951 holds products 951 and 952: 2 + 1 + 3 = 6.
        Assert.Equal(6D, lVenda.TotalGrupoQtd(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 9))
        ' Cost is quantity times unit cost: 2×12 + 1×18 + 3×12 = 78.
        Assert.Equal(78D, lVenda.TotalGrupoCusto(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 9))
        ' Value: 2×20 + 1×30 + 3×20 = 130.
        Assert.Equal(130D, lVenda.TotalGrupoValor(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 9))
        ' Group 0 takes every group, adding the 4×5 = 20 of product 953 for 150.
        Assert.Equal(150D, lVenda.TotalGrupoValor(Empresa, #5/1/2026#, #5/31/2026#, 0, 1, 9))
        ' Periods 1 to 2 drop the period 3 sale of 953, back to 130.
        Assert.Equal(130D, lVenda.TotalGrupoValor(Empresa, #5/1/2026#, #5/31/2026#, 0, 1, 2))
        Assert.Equal(0D, lVenda.TotalGrupoValor(Empresa, #7/1/2026#, #7/31/2026#, 0, 1, 9))

        ' A second sale of the product by the same employee adds to its row, whatever its type.
        Assert.True(lVenda.LocalizarRegistro(Empresa, #5/2/2026#, 2, 1, 2, 951, 1))
        ' Adds the second sale to the row found above: one more unit, and its price of 20 added to
        ' the total.
        lVenda.Quantidade += 1
        lVenda.ValorTotal += 20
        ' The key passed to Alterar must match the row's own, with type 1 in the fifth place; the
        ' next check shows no row has 1 where the lookup above had 2.
        Assert.True(lVenda.Alterar(Empresa, #5/2/2026#, 2S, 1S, 1S, 2S, 951, 1S))
        Assert.Equal(6D, lVenda.TotalQtdProduto(Empresa, #5/1/2026#, #5/31/2026#, 951, 1, 9))
        Assert.False(lVenda.LocalizarRegistro(Empresa, #5/2/2026#, 2, 1, 1, 951, 1))
        Assert.True(lVenda.ExisteProduto(Empresa, 953))
        ' ExisteProduto is limited to the company; 953 was sold only in 904.
        Assert.False(lVenda.ExisteProduto(Empresa + 1S, 953))
    End Sub

    ''' <summary>A line of a transfer from sub-stock 1 to 2 as the daily screen writes it.</summary>
    Private Shared Sub Transferencia(ByVal pData As Date, ByVal pPeriodo As Short, ByVal pFuncionario As Short, ByVal pProduto As Integer)
        Assert.True(New CadastroDLL.cTransferenciaInternaEstoque With {.Empresa = Empresa, .Data = pData, .Periodo = pPeriodo, .NumeroIlha = 1,
            .CodigoSubEstoqueEntrada = 2, .CodigoSubEstoqueSaida = 1, .CodigoFuncionario = pFuncionario, .CodigoProduto = pProduto, .Quantidade = 5, .Transferido = True}.Incluir())
    End Sub

    <Fact>
    Public Sub TransferenciaNavegaPorTransferenciaEExcluiTodasAsLinhas()
        Transferencia(#8/1/2026#, 1, 1, 961)
        Transferencia(#8/1/2026#, 2, 1, 961)
        Transferencia(#8/1/2026#, 2, 1, 962)
        Transferencia(#8/1/2026#, 2, 1, 963)
        Transferencia(#8/2/2026#, 1, 1, 962)
        Dim lTransferencia As New CadastroDLL.cTransferenciaInternaEstoque
        ' Transfers are ordered by date and period; the last one is 8/2.
        Assert.True(lTransferencia.LocalizarUltimo(Empresa))
        Assert.Equal(#8/2/2026#, lTransferencia.Data)
        ' Stepping back skips whole transfers: from 8/2 period 1 to 8/1 period 2, and then to 8/1
        ' period 1, whatever the number of product lines in each.
        Assert.True(lTransferencia.LocalizarAnteriorPerData())
        Assert.Equal(2S, lTransferencia.Periodo)
        Assert.True(lTransferencia.LocalizarAnteriorPerData())
        Assert.Equal(1S, lTransferencia.Periodo)
        Assert.Equal(#8/1/2026#, lTransferencia.Data)
        ' Forward from 8/1 period 1, the three lines of period 2 count as one step.
        Assert.True(lTransferencia.LocalizarProximoPerData())
        Assert.Equal(2S, lTransferencia.Periodo)
        Assert.True(lTransferencia.LocalizarProximoPerData())
        Assert.Equal(#8/2/2026#, lTransferencia.Data)
        ' There is no transfer after 8/2, so the lookup fails.
        Assert.False(lTransferencia.LocalizarProximoPerData())
        Assert.True(lTransferencia.LocalizarCodigo(Empresa, #8/1/2026#, 2S, 1S, 2S, 963, 1S))
        Assert.True(lTransferencia.Transferido)
        Assert.True(lTransferencia.ExisteProduto(Empresa, 963))
        ' ExcluirDataPer removes every line of the 8/1 period 2 transfer, the three products at
        ' once.
        Assert.True(lTransferencia.ExcluirDataPer(Empresa, #8/1/2026#, 2, 1, 2, 1))
        Assert.False(lTransferencia.ExisteProduto(Empresa, 963))
        ' Product 961 is still found through the period 1 transfer, which was not deleted.
        Assert.True(lTransferencia.ExisteProduto(Empresa, 961))
    End Sub

    <Fact>
    Public Sub ProdutoComMovimentoNaoPodeSerExcluido()
        ' Rows written in raw SQL give the products movements, which the ExisteProduto checks
        ' below detect.
        Call New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(
            "INSERT INTO Movimento_Desconto_Personalizado ([Codigo do Cliente], [Codigo do Produto], [Percentual a Descontar], [Valor a Descontar], Desconto, [Preco Fixo]) VALUES (90, 971, 2, 0, 1, 0)", 30)
        Call New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(
            "INSERT INTO Movimento_Venda_Conveniencia (Empresa, [Numero do Cupom], Data, Periodo, [Tipo do Movimento], Ordem, [Codigo do Produto]) VALUES (904, 1, '01/09/2026', 1, 'CON01', 1, 972)", 30)
        Dim lDesconto As New CadastroDLL.cMovDescontoPersonalizado
        Assert.True(lDesconto.ExisteProduto(971))
        Assert.False(lDesconto.ExisteProduto(972))
        Assert.True(lDesconto.LocalizarCodigo(90, 971))
        Assert.Equal(2D, lDesconto.PercentualaDescontar)
        Assert.True(lDesconto.Desconto)
        Dim lConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
        ' Product 972 has only a convenience sale and 971 only a discount, so each ExisteProduto
        ' finds only its own table's product.
        Assert.True(lConveniencia.ExisteProduto(Empresa, 972))
        Assert.False(lConveniencia.ExisteProduto(Empresa, 971))
        ' The version update fills the item's group from its product.
        Assert.True(lConveniencia.LocalizarCodigo(Empresa, 1, #9/1/2026#, 1, "CON01", 1))
        lConveniencia.CodigoGrupo = 3
        Assert.True(lConveniencia.Alterar(Empresa, 1, #9/1/2026#, 1, "CON01", 1))
        ' The query reads the new group straight from the table.
        Assert.Equal(3L, Ambiente.Consulta("SELECT [Codigo do Grupo] FROM Movimento_Venda_Conveniencia WHERE [Codigo do Produto] = 972").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub OrdemDeCompraLocalizacaoEMapaTicketCarPorEmpresa()
        Dim lOrdem As New CadastroDLL.cOrdemCompra
        ' The next number is read first, so the test works whatever orders already exist.
        Dim lNumero As Integer = lOrdem.ProximoNumero()
        For lIndice As Integer = 0 To 1
            Assert.True(New CadastroDLL.cOrdemCompra With {.Empresa = Empresa, .Numero = lNumero + lIndice, .Data = #10/1/2026#, .NomeProduto = "PRODUTO " & lIndice,
                .Quantidade = 1, .DataVencimento1 = #11/1/2026#}.Incluir())
        Next
        ' After two orders from lNumero, ProximoNumero gives lNumero + 2.
        Assert.Equal(lNumero + 2, lOrdem.ProximoNumero())
        ' Company 905 takes number lNumero + 2; the lookups below for 904 must not reach it.
        Assert.True(New CadastroDLL.cOrdemCompra With {.Empresa = Empresa + 1S, .Numero = lNumero + 2, .Data = #10/1/2026#}.Incluir())
        Assert.True(lOrdem.LocalizarUltimo(Empresa))
        ' The last order of 904 is lNumero + 1, not 905's higher number.
        Assert.Equal(lNumero + 1, lOrdem.Numero)
        Assert.Equal("PRODUTO 1", lOrdem.NomeProduto)
        Assert.True(lOrdem.Excluir(Empresa, lNumero + 1))
        Assert.True(lOrdem.LocalizarUltimo(Empresa))
        Assert.Equal(lNumero, lOrdem.Numero)

        Dim lLocalizacao As New CadastroDLL.cMovimentoLocalizacaoProduto With {.Empresa = Empresa}
        For Each lLugar As Short() In {New Short() {1, 981}, New Short() {1, 982}, New Short() {2, 981}}
            lLocalizacao.CodigoLocalizacao = lLugar(0)
            lLocalizacao.CodigoProduto = lLugar(1)
            Assert.True(lLocalizacao.Incluir())
        Next
        ' Rows are ordered by location code, so the last is location 2.
        Assert.True(lLocalizacao.LocalizarUltimo(Empresa))
        Assert.Equal(2S, lLocalizacao.CodigoLocalizacao)
        ' ExcluirLocalizacao removes all products at location 2, which here means product 981
        ' only.
        Assert.True(lLocalizacao.ExcluirLocalizacao(Empresa, 2))
        Assert.True(lLocalizacao.LocalizarUltimo(Empresa))
        Assert.Equal(1S, lLocalizacao.CodigoLocalizacao)
        ' Within location 1 the last row is product 982, so rows are also ordered by product.
        Assert.Equal(982, lLocalizacao.CodigoProduto)

        ' Maps code 981 to code 55; the lookups below take 981 as a Long key.
        Dim lDePara As New CadastroDLL.cTicketCarDePara With {.CodigoAC = 981, .CodigoTCS = 55}
        Assert.True(lDePara.Incluir())
        Assert.True(lDePara.LocalizarCodigo(981L))
        Assert.Equal(55, lDePara.CodigoTCS)
        Assert.True(lDePara.Excluir(981L))
        Assert.False(lDePara.LocalizarCodigo(981L))
    End Sub

End Class
