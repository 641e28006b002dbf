''' <summary>Fiscal coupons and electronic invoices: the coupons and items the complementary coupon
''' screens write, the ECF's sales totals, the sales adjustments, the invoices' lookups by key,
''' the NF-e credit copy and the fiscal tables the export and the updates read, through the data
''' classes as the screens call them.</summary>
Public Class FiscalTests

    ''' <summary>
    ''' Company used by every row these tests write; Empresa + 1S (962) is the other company, used
    ''' to show that lookups and sums stay within one company.
    ''' </summary>
    Private Const Empresa As Short = 961

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Ambiente.Prepara runs before every test.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>
    ''' Writes rows that no data class writes here; the test stops at once if the connection reports
    ''' the command failed.
    ''' </summary>
    Private Shared Sub Executa(ByVal pSQL As String)
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 30))
    End Sub

    ''' <summary>An item of coupon pCupom of ECF 3 as the complementary coupon screens write it:
    ''' the coupon's row, then the item's.</summary>
    Private Shared Sub IncluiItem(ByVal pCupom As Integer, ByVal pData As Date, ByVal pOrdem As Short, ByVal pProduto As Integer, ByVal pQuantidade As Decimal,
                                  Optional ByVal pCupomCancelado As Boolean = False, Optional ByVal pItemCancelado As Boolean = False)
        ' The coupon row takes its dates and hour as formatted text, while the item row below
        ' takes a Date. The unit price is fixed at 2.5, so ValorTotal is the quantity times 2.5:
        ' quantity 3 gives 7.5, as checked later. CodigoEcf 3 matches the ECF inserted for company
        ' 961.
        Assert.True(New CadastroDLL.cMovimentoCupomFiscal With {.Empresa = Empresa, .NumeroCupom = pCupom, .Data = Format(pData, "dd/MM/yyyy"),
            .DataCupom = Format(pData, "dd/MM/yyyy"), .Ordem = pOrdem, .Hora = Format(#10:15:30 AM#, "HH:mm:ss"), .Periodo = 1, .TipoMovimento = 1,
            .CodigoProduto = pProduto, .ValorUnitario = 2.5D, .Quantidade = pQuantidade, .ValorTotal = pQuantidade * 2.5D, .FormaPagamento = 1,
            .ValorRecebido = 0, .NumeroCheque = "", .Telefone = "", .CupomCancelado = pCupomCancelado, .ItemCancelado = pItemCancelado, .Operador = 1,
            .CodigoAliquota = 2, .Nome = "ECF CC", .CPFCNPJ = "", .TipoCombustivel = "", .CodigoEcf = 3, .CodigoGrupo = 4, .TipoSubEstoque = 2}.Incluir())
        ' The item repeats the coupon's key fields (company, number, date, order, ECF), so both
        ' lookups below reach the same sale.
        Assert.True(New CadastroDLL.cMovimentoCupomFiscalItem With {.Empresa = Empresa, .NumeroCupom = pCupom, .Data = pData, .Ordem = pOrdem,
            .CodigoProduto = pProduto, .ValorUnitario = 2.5D, .Quantidade = pQuantidade, .ValorTotal = pQuantidade * 2.5D, .ItemCancelado = pItemCancelado,
            .Periodo = 1, .TipoCombustivel = "", .CodigoEcf = 3, .CodigoAliquota = 2, .CodigoGrupo = 4}.Incluir())
    End Sub

    <Fact>
    Public Sub CupomComplementarGravaItensEFormaDePagamentoDoCupom()
        ' The screens find their ECF's code by the serial number of Sgp.ini.
        Executa("INSERT INTO ECF (Empresa, Codigo, [Numero de Serie]) VALUES (961, 3, 'BE0001'), (962, 5, 'BE0001')")
        ' Both companies have serial BE0001, so getting code 3 and not 5 shows the search filters
        ' by company.
        Dim lEcf As New CadastroDLL.cEcf
        Assert.True(lEcf.LocalizarNumeroSerie(Empresa, "BE0001"))
        Assert.Equal(3S, lEcf.Codigo)
        ' An unknown serial returns False and does not fail.
        Assert.False(lEcf.LocalizarNumeroSerie(Empresa, "BE0002"))
        ' Coupon 101 has two items and coupon 102 has one, so the payment update must reach only
        ' the rows of coupon 101.
        IncluiItem(101, #12/10/2026#, 1, 9611, 2)
        IncluiItem(101, #12/10/2026#, 2, 9612, 3)
        IncluiItem(102, #12/10/2026#, 1, 9611, 1)
        ' The last item printed, the screen writes the coupon's total received on it.
        Dim lCupom As New CadastroDLL.cMovimentoCupomFiscal With {.FormaPagamento = 1, .ValorRecebido = 12.5D}
        ' The update is keyed by company, ECF, coupon and date. Both rows of coupon 101 get 12.5,
        ' and coupon 102 keeps 0.
        Assert.True(lCupom.AlterarFormaPagamento(Empresa, 3, 101, #12/10/2026#))
        Assert.Equal(2, CInt(Ambiente.Consulta("SELECT COUNT(1) FROM Movimento_Cupom_Fiscal WHERE Empresa = 961 AND [Numero do Cupom] = 101 AND [Valor Recebido] = 12.5").Rows(0)(0)))
        Assert.Equal(0D, CDec(Ambiente.Consulta("SELECT [Valor Recebido] FROM Movimento_Cupom_Fiscal WHERE Empresa = 961 AND [Numero do Cupom] = 102").Rows(0)(0)))
        ' No row has that date, so the call returns False.
        Assert.False(lCupom.AlterarFormaPagamento(Empresa, 3, 101, #12/11/2026#))
        ' The coupon by company, ECF, number, date and order; its item by company, ECF, date, number and order.
        Assert.True(lCupom.LocalizarCodigo(Empresa, 3S, 101, #12/10/2026#, 2S))
        ' Order 2 is product 9612 with quantity 3, so its total is 3 × 2.5 = 7.5.
        Assert.Equal(9612, lCupom.CodigoProduto)
        Assert.Equal(7.5D, lCupom.ValorTotal)
        Assert.Equal(New TimeSpan(10, 15, 30), lCupom.Hora.TimeOfDay)
        Dim lItem As New CadastroDLL.cMovimentoCupomFiscalItem
        ' The item lookup takes the date before the coupon number, the reverse of the coupon's
        ' lookup.
        Assert.True(lItem.LocalizarCodigo(Empresa, 3S, #12/10/2026#, 101, 2S))
        Assert.Equal(3D, lItem.Quantidade)
        ' Called with the coupon's argument order, the item lookup finds nothing.
        Assert.False(lItem.LocalizarCodigo(Empresa, 3S, 101, #12/10/2026#, 2S))
        ' A product sold on a coupon cannot be deleted.
        Assert.True(lCupom.ExisteProduto(Empresa, 9612))
        ' The same product under company 962 has no coupon.
        Assert.False(lCupom.ExisteProduto(Empresa + 1S, 9612))
    End Sub

    <Fact>
    Public Sub AtualizacaoRegravaCupomEItemPelaChave()
        IncluiItem(201, #12/12/2026#, 1, 9621, 4)
        ' As the 2007 updates do: the group on the coupon, the discount moved into the embedded one.
        Dim lCupom As New CadastroDLL.cMovimentoCupomFiscal
        ' Alterar writes the object's current fields back to the row found by the key given, so
        ' the row is read first to keep its other columns.
        Assert.True(lCupom.LocalizarCodigo(Empresa, 3S, 201, #12/12/2026#, 1S))
        lCupom.CodigoGrupo = 8
        lCupom.ValorDescontoEmbutido = 1.25D
        Assert.True(lCupom.Alterar(Empresa, 3S, 201, #12/12/2026#, 1S))
        ' A fresh object still finds the row by the same key after the update.
        Assert.True(New CadastroDLL.cMovimentoCupomFiscal().LocalizarCodigo(Empresa, 3S, 201, #12/12/2026#, 1S))
        Assert.Equal(8S, lCupom.CodigoGrupo)
        ' Order 9 has no row, so Alterar returns False.
        Assert.False(lCupom.Alterar(Empresa, 3S, 201, #12/12/2026#, 9S))
        Dim lItem As New CadastroDLL.cMovimentoCupomFiscalItem
        Assert.True(lItem.LocalizarCodigo(Empresa, 3S, #12/12/2026#, 201, 1S))
        lItem.CodigoAliquota = 7
        Assert.True(lItem.Alterar(Empresa, 3S, #12/12/2026#, 201, 1S))
        Assert.Equal(7, CInt(Ambiente.Consulta("SELECT [Codigo da Aliquota] FROM Movimento_Cupom_Fiscal_Item WHERE Empresa = 961 AND [Numero do Cupom] = 201").Rows(0)(0)))
        ' After Excluir with the item's key, the lookup for that key fails.
        Assert.True(lItem.Excluir(Empresa, 3S, #12/12/2026#, 201, 1S))
        Assert.False(lItem.LocalizarCodigo(Empresa, 3S, #12/12/2026#, 201, 1S))
    End Sub

    <Fact>
    Public Sub QuantidadeDoEcfSomaOPeriodoSemCancelados()
        ' For product 9631, company 961, 14–15 Dec: coupon 301 sells 2 and coupon 302 sells 3.5.
        ' Coupon 303 is cancelled, 304 has its item cancelled, 305 order 1 falls on the 16th, and
        ' 305 order 2 is product 9632. Only 2 + 3.5 = 5.5 counts.
        IncluiItem(301, #12/14/2026#, 1, 9631, 2)
        IncluiItem(302, #12/15/2026#, 1, 9631, 3.5D)
        IncluiItem(303, #12/15/2026#, 1, 9631, 10, pCupomCancelado:=True)
        IncluiItem(304, #12/15/2026#, 1, 9631, 20, pItemCancelado:=True)
        IncluiItem(305, #12/16/2026#, 1, 9631, 40)
        IncluiItem(305, #12/15/2026#, 2, 9632, 80)
        ' The convenience screen passes its date boxes' text.
        Dim lCupom As New CadastroDLL.cMovimentoCupomFiscal
        Assert.Equal(5.5D, lCupom.TotalQtdCodigoData(Empresa, 9631, "14/12/2026", "15/12/2026"))
        ' Only the 15th leaves coupon 302, giving 3.5.
        Assert.Equal(3.5D, lCupom.TotalQtdCodigoData(Empresa, 9631, "15/12/2026", "15/12/2026"))
        ' With no matching rows the sum comes back as 0, not an error.
        Assert.Equal(0D, lCupom.TotalQtdCodigoData(Empresa + 1S, 9631, "14/12/2026", "16/12/2026"))
    End Sub

    <Fact>
    Public Sub AcertoDeVendaPorEmpresaDataECombustivel()
        ' An adjustment is keyed by company, date and fuel type. The price keeps four decimals,
        ' read back at 5.1234.
        Dim lAcerto As New CadastroDLL.cAcertoVendaECF With {.Empresa = Empresa, .Data = #12/1/2026#, .TipoCombustivel = "GC", .Operacao = "+",
                                                             .PrecoVenda = 5.1234D, .Quantidade = 10, .ValorTotal = 51.23D, .Observacao = "AFERICAO"}
        Assert.True(lAcerto.Incluir())
        lAcerto.TipoCombustivel = "AL"
        lAcerto.Operacao = "-"
        Assert.True(lAcerto.Incluir())
        ' Same company, date and fuel "AL" as the previous insert, so the duplicate key makes
        ' Incluir return False.
        Assert.False(lAcerto.Incluir())
        ' Company 962 has a later date; LocalizarUltimo(961) still returning GC on 1 Dec shows it
        ' keeps to the company.
        Assert.True(New CadastroDLL.cAcertoVendaECF With {.Empresa = Empresa + 1S, .Data = #12/31/2026#, .TipoCombustivel = "GC"}.Incluir())
        ' The screen opens on the company's last one; the arrows walk the key order.
        Dim lLido As New CadastroDLL.cAcertoVendaECF
        ' Both rows of company 961 share a date, so fuel type orders them: "AL" before "GC", which
        ' makes GC the last.
        Assert.True(lLido.LocalizarUltimo(Empresa))
        Assert.Equal("GC", lLido.TipoCombustivel)
        Assert.Equal(5.1234D, lLido.PrecoVenda)
        Assert.True(lLido.LocalizarAnterior())
        Assert.Equal("AL", lLido.TipoCombustivel)
        Assert.Equal("-", lLido.Operacao)
        Assert.True(lLido.LocalizarProximo())
        Assert.Equal("GC", lLido.TipoCombustivel)
        ' Alterar by the old key moves the date; Excluir by the new one.
        lLido.Data = #12/2/2026#
        ' The old key locates the row and the object's new date is written, so the row moves to 2
        ' Dec.
        Assert.True(lLido.Alterar(Empresa, #12/1/2026#, "GC"))
        Assert.False(lLido.LocalizarCodigo(Empresa, #12/1/2026#, "GC"))
        Assert.True(lLido.LocalizarCodigo(Empresa, #12/2/2026#, "GC"))
        ' Fields not changed, such as Observacao, survive the key change.
        Assert.Equal("AFERICAO", lLido.Observacao)
        ' Once GC is deleted, AL is the company's only and so last adjustment.
        Assert.True(lLido.Excluir(Empresa, #12/2/2026#, "GC"))
        Assert.True(lLido.LocalizarUltimo(Empresa))
        Assert.Equal("AL", lLido.TipoCombustivel)
    End Sub

    <Fact>
    Public Sub NotaFiscalEletronicaPorEmpresaSerieENumero()
        ' Company 961 has two invoices for customer 96100; customer 96101 appears only under
        ' company 962.
        Executa("INSERT INTO MovimentoNotaFiscalSaidaCabecalho (Empresa, Serie, Numero, Data, [Codigo do Cliente]) VALUES (961, '1', 501, '20/12/2026', 96100), (961, '1', 502, '21/12/2026', 96100), (962, '1', 501, '20/12/2026', 96101)")
        Executa("INSERT INTO MovimentoNFe (Empresa, Serie, Numero) VALUES (961, '1', 501)")
        ' A customer with invoices issued cannot be deleted.
        Dim lCabecalho As New CadastroDLL.cMovimentoNotaFiscalSaidaCabecalho
        ' ExisteNfCliente returns a count (here 2), not a flag, and 0 when the customer has none
        ' in the company.
        Assert.Equal(2, lCabecalho.ExisteNfCliente(Empresa, 96100))
        Assert.Equal(0, lCabecalho.ExisteNfCliente(Empresa, 96101))
        ' The XML as the import writes it, then the 2011 update's date from the header.
        Dim lXml As New CadastroDLL.cMovimentoNFeXml With {.Empresa = Empresa, .Serie = "1", .Numero = 501, .NomeArquivo = "nfe501.xml", .Imagem = {60, 110, 102, 101, 62}}
        Assert.True(lXml.Incluir())
        Dim lNFe As New CadastroDLL.cMovimentoNFe
        Assert.True(lNFe.LocalizarCodigo(Empresa, "1", 501))
        lNFe.Data = #12/20/2026#
        Assert.True(lNFe.Alterar(Empresa, "1", 501))
        ' MovimentoNFe holds only invoice 501, so 502 is not found even though its header exists.
        Assert.False(lNFe.LocalizarCodigo(Empresa, "1", 502))
        lXml = New CadastroDLL.cMovimentoNFeXml
        Assert.True(lXml.LocalizarCodigo(Empresa, "1", 501))
        ' The same bytes come back from the lookup.
        Assert.Equal(New Byte() {60, 110, 102, 101, 62}, lXml.Imagem)
        lXml.Data = #12/20/2026#
        ' After Alterar sets the date, the row is found by that date with its file name intact.
        Assert.True(lXml.Alterar(Empresa, "1", 501))
        Assert.Equal("nfe501.xml", Ambiente.Consulta("SELECT [Nome do Arquivo] FROM MovimentoNFeXml WHERE Empresa = 961 AND Data = '20/12/2026'").Rows(0)(0))
        Assert.Equal(#12/20/2026#, Ambiente.Consulta("SELECT Data FROM MovimentoNFe WHERE Empresa = 961 AND Numero = 501").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CreditoNFeGravaNaSuaPropriaTabela()
        ' Limite starts at 1 and becomes 500 below.
        Dim lCredito As New CadastroDLL.cCreditoNFe With {.TipoPessoa = 3, .Codigo = 96100, .Aprovado = False, .Prazo = 1, .DiasAtraso = 1, .Limite = 1, .Condicao = "B"}
        Assert.True(lCredito.Incluir())
        ' The general credit class finds no row for the same person type and code, so the NF-e
        ' credit is written apart from it.
        Assert.False(New CadastroDLL.cCredito().LocalizarCodigo(3S, 96100))
        lCredito.Limite = 500
        Assert.True(lCredito.Alterar(3, 96100))
        Assert.True(lCredito.LocalizarCodigo(3S, 96100))
        Assert.Equal(500D, lCredito.Limite)
        ' Excluir takes the code as a Long, hence CLng.
        Assert.True(lCredito.Excluir(3, CLng(96100)))
        Assert.Equal(0, CInt(Ambiente.Consulta("SELECT COUNT(1) FROM CreditoNFe WHERE Codigo = 96100").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ExportacaoEAtualizacoesLeemAsTabelasFiscais()
        ' Each fiscal table gets exactly one row of company 961 inside 1–10 Dec, in its own date
        ' column.
        Executa("INSERT INTO Mapa_Resumo (Empresa, Data, [Codigo da ECF]) VALUES (961, '05/12/2026', 3)")
        Executa("INSERT INTO MovimentoNFeCupom (Empresa, Serie, Numero, [Codigo da ECF], [Numero do Cupom], [Data da NF]) VALUES (961, '1', 601, 3, 101, '05/12/2026')")
        Executa("INSERT INTO MovimentoNFeSaidaCancelada (Empresa, Serie, Numero, [Data do Cancelamento]) VALUES (961, '1', 602, '05/12/2026')")
        Executa("INSERT INTO MovimentoNFeSaidaInutilizada (Empresa, Serie, Numero, [Data da Inutilizacao]) VALUES (961, '1', 603, '05/12/2026')")
        Executa("INSERT INTO MovimentoNotaFiscalSaidaItem (Empresa, Serie, Numero, Item, Data) VALUES (961, '1', 604, 1, '05/12/2026')")
        ' The e-mail export: each table's rows of the company in the period, by its date column.
        Dim lTabelas As New Dictionary(Of CadastroDLL.cTabela, String) From {
            {New CadastroDLL.cMovimentoMapaResumo, "Data"}, {New CadastroDLL.cMovimentoNFeCupom, "Data da NF"},
            {New CadastroDLL.cMovimentoNFeSaidaCancelada, "Data do Cancelamento"}, {New CadastroDLL.cMovimentoNFeSaidaInutilizada, "Data da Inutilizacao"},
            {New CadastroDLL.cMovimentoNotaFiscalSaidaItem, "Data"}}
        For Each lTabela As KeyValuePair(Of CadastroDLL.cTabela, String) In lTabelas
            ' MontaDS is called through Object, so the call binds late, by name, at run time.
            Dim lTabelaGenerica As Object = lTabela.Key
            Dim lDados As DataSet = lTabelaGenerica.MontaDS("SELECT * FROM " & lTabela.Key.NomeTabela & " WHERE [" & lTabela.Value & "] >= '01/12/2026' AND [" & lTabela.Value & "] <= '10/12/2026' AND Empresa = 961")
            ' The data set's table is named after NomeTabela, and each query must return exactly
            ' the one row inserted.
            Assert.Equal(1, lDados.Tables(lTabela.Key.NomeTabela).Rows.Count)
        Next
        ' The 2012 update's index rebuild and the 2014 update's tax percentages.
        Dim lConexao As New CadastroDLL.CConexao
        ' The drop succeeds only if the index already exists; it is then rebuilt unique on
        ' company, ECF, date and file name.
        Assert.True(lConexao.ExecutaComandoSQLSemRetorno("DROP INDEX MovimentoCat52.idCodigo", 400))
        Assert.True(lConexao.ExecutaComandoSQLSemRetorno("CREATE UNIQUE NONCLUSTERED INDEX idCodigo On MovimentoCat52 ( Empresa, [Codigo da ECF], Data, [Nome do Arquivo] )", 400))
        Assert.True(lConexao.ExecutaComandoSQLSemRetorno("INSERT INTO PercentualImposto ( Tabela, Codigo, Ex, Nome, [Aliquota Nacional], [Aliquota Importada] ) VALUES ( 0, '96100000', 0, 'TESTE', 12.5, 30.1 )", 500))
        Assert.Equal(12.5D, CDec(Ambiente.Consulta("SELECT [Aliquota Nacional] FROM PercentualImposto WHERE Codigo = '96100000'").Rows(0)(0)))
    End Sub

End Class
