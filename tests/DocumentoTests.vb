''' <summary>Cards and their fees, card settlement, cheques in custody and returned, fuelling notes
''' and their payment, fuel vouchers issued and received.</summary>
Public Class DocumentoTests

    Private Const Empresa As Short = 91

    ''' <summary>
    ''' Ambiente.Prepara runs in the constructor, and xUnit builds a new instance of the class for
    ''' every Fact, so Prepara runs before each test in this class.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>
    ''' Seeds rows by running raw SQL through CConexao. The Assert fails the test at once if the
    ''' command reports failure, so a later test step never runs against a missing row.
    ''' </summary>
    Private Shared Sub Executa(ByVal pSQL As String)
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 30))
    End Sub

    <Fact>
    Public Sub CartaoETaxaDaEmpresaPorCodigoENome()
        ' Creates cards 901 to 903. Each card's own cost rate is 2.5 and its company rate is 3.1,
        ' so the list query below can show which table the rate is read from.
        For lCodigo As Short = 901 To 903
            Assert.True(New CadastroDLL.cCartaoCredito With {.Codigo = lCodigo, .Nome = "CARTAO " & lCodigo, .TaxaCusto = 2.5D, .DiasPrazo = 30}.Incluir())
            Assert.True(New CadastroDLL.cTaxaAdmCartaoCredito With {.Empresa = Empresa, .Codigo = lCodigo, .TaxaCusto = 3.1D}.Incluir())
        Next
        Dim lCartao As New CadastroDLL.cCartaoCredito
        ' After the name lookup, the browse calls walk from card 902 forward to 903 and back twice
        ' to 901. So the cards are walked in ascending code, which here also matches their name
        ' order.
        Assert.True(lCartao.LocalizarNome("CARTAO 902"))
        Assert.Equal(902S, lCartao.Codigo)
        Assert.True(lCartao.LocalizarProximo())
        Assert.Equal(903S, lCartao.Codigo)
        Assert.True(lCartao.LocalizarAnterior())
        Assert.True(lCartao.LocalizarAnterior())
        Assert.Equal(901S, lCartao.Codigo)
        Assert.True(lCartao.LocalizarUltimo())
        Assert.Equal(903S, lCartao.Codigo)
        ' The screen's list shows each card with the rate of the company.
        Dim lLista As DataTable = lCartao.MontaDS("SELECT Cartao_Credito.Codigo, Cartao_Credito.Nome, TaxaAdmCartaoCredito.[Taxa de Custo] FROM Cartao_Credito, TaxaAdmCartaoCredito" &
                                                  " WHERE TaxaAdmCartaoCredito.Codigo = Cartao_Credito.Codigo AND TaxaAdmCartaoCredito.Empresa = " & Empresa & " ORDER BY Cartao_Credito.Nome").Tables("Cartao_Credito")
        ' The join on code, filtered by company, gives one row per card. The first row by name
        ' carries the company rate 3.1, not the card's 2.5.
        Assert.Equal(3, lLista.Rows.Count)
        Assert.Equal(3.1D, lLista.Rows(0)("Taxa de Custo"))
        ' A change is written over the code given; the company's rate by company and code.
        lCartao.Nome = "CARTAO NOVO"
        lCartao.DiasPrazo = 2
        ' Alterar writes the object's fields over the row with the code passed in. LocalizarCodigo
        ' then reloads the row, and it shows the new name and DiasPrazo 2.
        Assert.True(lCartao.Alterar(903S))
        Assert.True(lCartao.LocalizarCodigo(903S))
        Assert.Equal("CARTAO NOVO", lCartao.Nome)
        Assert.Equal(2S, lCartao.DiasPrazo)
        Dim lTaxa As New CadastroDLL.cTaxaAdmCartaoCredito
        Assert.True(lTaxa.LocalizarCodigo(Empresa, 903S))
        lTaxa.TaxaCusto = 4.25D
        Assert.True(lTaxa.Alterar(Empresa, 903S))
        Assert.True(lTaxa.LocalizarCodigo(Empresa, 903S))
        Assert.Equal(4.25D, lTaxa.TaxaCusto)
        Assert.False(lTaxa.LocalizarCodigo(Empresa + 1S, 903S))
        ' The card and its company rate are separate rows, and each is deleted on its own. After
        ' both deletes, neither lookup finds 903.
        Assert.True(lCartao.Excluir(903S))
        Assert.True(lTaxa.Excluir(Empresa, 903S))
        Assert.False(lCartao.LocalizarCodigo(903S))
        Assert.False(lTaxa.LocalizarCodigo(Empresa, 903S))
    End Sub

    <Fact>
    Public Sub BaixaDeCartaoLevaAVendaComAsTaxasEEstornoATraz()
        ' Each string fills the emission date, period, launch number, card code, due date and
        ' value, in that order. The statement then adds rate 3.5, movement type 1 and NSU 'N1'.
        ' Two sales are on card 5, with different emission and due dates, and one is on card 6.
        For Each lVenda As String In {"'03/11/2026', 1, 1, 5, '03/12/2026', 250", "'05/11/2026', 2, 2, 5, '01/12/2026', 100", "'04/11/2026', 1, 3, 6, '20/11/2026', 40"}
            Executa("INSERT INTO Movimento_Cartao_Credito (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento], [Codigo do Cartao], [Data do Vencimento], Valor," &
                    " [Taxa Administrativa], [Tipo do Movimento], NSU) VALUES (" & Empresa & ", " & lVenda & ", 3.5, 1, 'N1')")
        Next
        Dim lMovimento As New CadastroDLL.cMovimentoCartaoCredito
        ' With True, LocalizarPrimeiraData returns card 5's earliest emission date, and with False
        ' its earliest due date. Card 0 gives the earliest due date over all cards, which is the
        ' card 6 sale. A card with no sales gives today's date as dd/MM/yyyy text.
        Assert.Equal("03/11/2026", lMovimento.LocalizarPrimeiraData(Empresa, 5, True))
        Assert.Equal("01/12/2026", lMovimento.LocalizarPrimeiraData(Empresa, 5, False))
        Assert.Equal("20/11/2026", lMovimento.LocalizarPrimeiraData(Empresa, 0, False))
        Assert.Equal(Format(Today, "dd/MM/yyyy"), lMovimento.LocalizarPrimeiraData(Empresa, 7, True))
        ' The screen passes the grid's cells: the period as text.
        Assert.True(lMovimento.LocalizarCodigo(Empresa, #11/3/2026#, "1", 1))
        ' The sale is settled with rate 3, admin value 7.5, 0.77 and anticipation 1.93 against
        ' cash movement 42. Afterwards the sale is gone from the open movements. A
        ' Baixa_Cartao_Credito row holds the sale's value 250, its due date and its NSU next to
        ' the settlement figures.
        Assert.True(lMovimento.BaixaRegistroCartao(Empresa, #11/3/2026#, "1", 1, #11/10/2026#, 3D, 7.5D, 0.77D, 1.93D, 42))
        Assert.False(lMovimento.LocalizarCodigo(Empresa, #11/3/2026#, "1", 1))
        Dim lBaixa As DataRow = Ambiente.Consulta("SELECT * FROM Baixa_Cartao_Credito WHERE Empresa = " & Empresa).Rows(0)
        Assert.Equal(#11/10/2026#, lBaixa("Data da Baixa"))
        Assert.Equal(#12/3/2026#, lBaixa("Data do Vencimento"))
        Assert.Equal(250D, lBaixa("Valor"))
        ' The rate stored is the 3 passed to the settlement, not the 3.5 the sale was inserted
        ' with.
        Assert.Equal(3D, lBaixa("Taxa Administrativa"))
        Assert.Equal(7.5D, lBaixa("Valor Administrativo"))
        Assert.Equal(1.93D, lBaixa("Valor da Antecipacao"))
        Assert.Equal(42, lBaixa("Numero do Movimento do Caixa Baixa"))
        Assert.Equal("N1", lBaixa("NSU"))
        ' A sale no longer open cannot be settled twice.
        Assert.False(lMovimento.BaixaRegistroCartao(Empresa, #11/3/2026#, "1", 1, #11/10/2026#, 3D, 7.5D, 0D, 0D, 43))
        ' Reversing deletes the settlement row and brings the sale back to the open table. The
        ' reopened sale carries rate 3 from the settlement, so after a settle-and-reverse cycle
        ' its rate is whatever the settlement used.
        Assert.True(lMovimento.EstornaRegistroCartao(Empresa, #11/3/2026#, "1", 1))
        Assert.Equal(0, Ambiente.Consulta("SELECT COUNT(1) FROM Baixa_Cartao_Credito WHERE Empresa = " & Empresa).Rows(0)(0))
        Dim lAberta As DataRow = Ambiente.Consulta("SELECT * FROM Movimento_Cartao_Credito WHERE Empresa = " & Empresa & " AND [Numero do Lancamento] = 1").Rows(0)
        Assert.Equal(3D, lAberta("Taxa Administrativa"))
        Assert.Equal(#12/3/2026#, lAberta("Data do Vencimento"))
    End Sub

    <Fact>
    Public Sub CustodiaDeChequeMarcaEDesmarcaAData()
        ' Inserts one cheque without a custody date column, so the custody date starts empty.
        Executa("INSERT INTO Movimento_Cheque (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque], [Banco Agencia], Valor, [Data do Vencimento])" &
                " VALUES (" & Empresa & ", '02/11/2026', 1234, 55, '0010123', 80, '02/12/2026')")
        Dim lCheque As New CadastroDLL.cMovimentoCheque
        ' The grid gives account and cheque as text.
        Assert.True(lCheque.LocalizarRegistro(Empresa, #11/2/2026#, "1234", "55"))
        ' An empty custody date reads back as the zero date, CDate("00:00:00"), rather than as a
        ' null.
        Assert.Equal(CDate("00:00:00"), lCheque.DataCustodia)
        lCheque.DataCustodia = Today
        ' AlterarCustodia writes the custody date under the key given. The reload on the next
        ' lines shows today's date stored.
        Assert.True(lCheque.AlterarCustodia(Empresa, #11/2/2026#, "1234", "55"))
        Assert.True(lCheque.LocalizarRegistro(Empresa, #11/2/2026#, "1234", "55"))
        Assert.Equal(Today, lCheque.DataCustodia)
        ' The zero date leaves the cheque with no custody date.
        lCheque.DataCustodia = CDate("00:00:00")
        Assert.True(lCheque.AlterarCustodia(Empresa, #11/2/2026#, "1234", "55"))
        ' Writing the zero date back stores NULL in the column, read here straight from the table.
        ' So the zero date and NULL map to each other in both directions.
        Assert.True(IsDBNull(Ambiente.Consulta("SELECT [Data da Custodia] FROM Movimento_Cheque WHERE Empresa = " & Empresa).Rows(0)(0)))
        ' A key whose cheque number matches no row returns False, so the update reports when
        ' nothing matched.
        Assert.False(lCheque.AlterarCustodia(Empresa, #11/2/2026#, "1234", "56"))
    End Sub

    ''' <summary>
    ''' Builds a returned cheque for the given company with period "1", type "1" and situation 1.
    ''' The due, typing and return dates all equal pEmissao, and the barcode and bank fields are
    ''' filled with zeros.
    ''' </summary>
    Private Shared Function Devolvido(ByVal pEmpresa As Short, ByVal pEmissao As Date, ByVal pConta As String, ByVal pCheque As String, ByVal pValor As Decimal,
                                      ByVal pOrdem As Short, ByVal pEmitente As String) As CadastroDLL.cMovimentoChequeDevolvido
        Return New CadastroDLL.cMovimentoChequeDevolvido With {.Empresa = pEmpresa, .DataEmissao = pEmissao, .NumeroConta = pConta, .NumeroCheque = pCheque,
            .Periodo = "1", .TipoMovimento = "1", .Valor = pValor, .DataVencimento = pEmissao, .DataDigitacao = pEmissao, .Emitente = pEmitente, .OrdemDigitacao = pOrdem,
            .CodigoBarra1 = "00000000", .CodigoBarra2 = "0000000000", .CodigoBarra3 = "000000000000", .BancoAgencia = "0000000", .CodigoBanco = 1,
            .DataDevolucao = pEmissao, .MotivoDevolucao = "SEM FUNDOS", .Situacao = 1, .CnpjCpf = "12345678909"}
    End Function

    <Fact>
    Public Sub ChequeDevolvidoNaEmpresaPorChaveOrdemETotal()
        ' The first two cheques share company, date and account, written once as "00777" and once
        ' as "777", with typing orders 1 and 2. The third is on a later date. The fourth belongs
        ' to another company and must never show up while browsing Empresa.
        Assert.True(Devolvido(Empresa, #11/1/2026#, "00777", "10", 100D, 1, "JOSE").Incluir())
        Assert.True(Devolvido(Empresa, #11/1/2026#, "777", "11", 50.5D, 2, "JOSE").Incluir())
        Assert.True(Devolvido(Empresa, #11/2/2026#, "888", "1", 30D, 1, "MARIA").Incluir())
        Assert.True(Devolvido(Empresa + 1S, #11/5/2026#, "999", "1", 10D, 1, "OUTRA").Incluir())
        Dim lCheque As New CadastroDLL.cMovimentoChequeDevolvido
        ' Browsing never leaves the company.
        Assert.True(lCheque.LocalizarUltimo(Empresa))
        Assert.Equal("MARIA", lCheque.Emitente)
        Assert.False(lCheque.LocalizarProximo())
        ' The first cheque is 10, and nothing comes before it. Moving next reaches cheque 11, the
        ' second one typed on the same date and account.
        Assert.True(lCheque.LocalizarPrimeiro(Empresa))
        Assert.Equal("10", lCheque.NumeroCheque)
        Assert.False(lCheque.LocalizarAnterior())
        Assert.True(lCheque.LocalizarProximo())
        Assert.Equal("11", lCheque.NumeroCheque)
        ' Account "00777" is account 777, as the screen keeps it after Val.
        Assert.True(lCheque.LocalizarRegistro(Empresa, #11/1/2026#, "777", "10"))
        Assert.Equal("777", lCheque.NumeroConta)
        Assert.Equal(100D, lCheque.Valor)
        Assert.True(lCheque.ExisteRegistro(Empresa, #11/2/2026#, "888", "1"))
        Assert.False(lCheque.ExisteRegistro(Empresa, #11/2/2026#, "888", "2"))
        Assert.Equal("10", lCheque.NumeroCheque)
        ' For that date, period "1" and type "1", where orders 1 and 2 are in use,
        ' LocalizarOrdemDigitacao gives 2. A type with no cheques gives 0.
        Assert.Equal(2S, lCheque.LocalizarOrdemDigitacao(Empresa, #11/1/2026#, "1", "1"))
        Assert.Equal(0S, lCheque.LocalizarOrdemDigitacao(Empresa, #11/1/2026#, "2", "1"))
        ' TotalPeriodo sums the values for that date, period and type: 100 + 50.5 = 150.5. MARIA's
        ' 30 is on another date, so it is left out.
        Assert.Equal(150.5D, lCheque.TotalPeriodo(Empresa, #11/1/2026#, "1", "1"))
        ' LocalizarConta returns the issuer name for the account, or an empty string when no
        ' cheque uses that account.
        Assert.Equal("MARIA", lCheque.LocalizarConta("888"))
        Assert.Equal("", lCheque.LocalizarConta("123"))
        ' A change is written over the key the screen held, so the key itself can change.
        lCheque.NumeroCheque = "12"
        lCheque.Situacao = 2
        ' The key arguments name the row to overwrite, while every field of the object is written,
        ' including the new cheque number 12. After the call, key 10 is gone and key 12 holds
        ' situation 2.
        Assert.True(lCheque.Alterar(Empresa, #11/1/2026#, "777", "10"))
        Assert.False(lCheque.ExisteRegistro(Empresa, #11/1/2026#, "777", "10"))
        Assert.True(lCheque.LocalizarRegistro(Empresa, #11/1/2026#, "777", "12"))
        Assert.Equal(2S, lCheque.Situacao)
        Assert.True(lCheque.Excluir(Empresa, #11/1/2026#, "777", "12"))
        Assert.False(lCheque.LocalizarRegistro(Empresa, #11/1/2026#, "777", "12"))
    End Sub

    <Fact>
    Public Sub ChequeBaixadoPelaChaveDaConsulta()
        ' Seeds a settled cheque with account, cheque, period and type stored as numbers.
        Executa("INSERT INTO Baixa_Cheque (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque], [Banco Agencia], Valor, [Data do Vencimento], Emitente," &
                " Periodo, [Tipo do Movimento], [CPF CNPJ]) VALUES (" & Empresa & ", '07/11/2026', 4321, 9, '0410123', 75.3, '07/12/2026', 'ANA', 2, 1, '12345678909')")
        Dim lBaixa As New CadastroDLL.cMovimentoBaixaCheque
        ' LocalizarRegistro takes the account and cheque as text and loads the row. The period
        ' comes back as the text "2", and the bank-agency text keeps its leading zero.
        Assert.True(lBaixa.LocalizarRegistro(Empresa, CDate("07/11/2026"), "4321", "9"))
        Assert.Equal("0410123", lBaixa.BancoAgencia)
        Assert.Equal(75.3D, lBaixa.Valor)
        Assert.Equal(#12/7/2026#, lBaixa.DataVencimento)
        Assert.Equal("2", lBaixa.Periodo)
        Assert.Equal("12345678909", lBaixa.CpfCnpj)
        ' The same key under another company is not found, so the company is part of the lookup.
        Assert.False(lBaixa.LocalizarRegistro(Empresa + 1S, CDate("07/11/2026"), "4321", "9"))
    End Sub

    ''' <summary>
    ''' Builds an open fuelling note for Empresa. The quantity is fixed at 10, so the unit price is
    ''' the total over 10; for example, 58.9 gives 5.89. The conference date starts as the zero
    ''' date.
    ''' </summary>
    Private Shared Function Nota(ByVal pCliente As Integer, ByVal pData As Date, ByVal pPeriodo As String, ByVal pNota As Integer, ByVal pOrdem As Short,
                                 ByVal pProduto As Integer, ByVal pValorTotal As Decimal) As CadastroDLL.cMovimentoNotaAbastecimento
        Return New CadastroDLL.cMovimentoNotaAbastecimento With {.Empresa = Empresa, .CodigoCliente = pCliente, .DataAbastecimento = pData, .Periodo = pPeriodo,
            .NumeroNota = pNota, .Ordem = pOrdem, .CodigoProduto2 = pProduto, .TipoMovimento = 1, .Quantidade = 10D, .ValorUnitario = pValorTotal / 10,
            .ValorTotal = pValorTotal, .DataConferencia = CDate("00:00:00"), .Origem = "ME", .PlacaLetra = "ABC", .PlacaNumero = "1234", .Historico = ""}
    End Function

    <Fact>
    Public Sub NotaDeAbastecimentoPorTurnoOrdemETotal()
        ' Note 500 has two lines on shift "2", orders 1 and 2 with products 9101 and 9102. Note
        ' 501 is on the latest date and note 499 on the earliest, and each note has a different
        ' customer.
        Assert.True(Nota(902, #11/2/2026#, "2", 500, 1, 9101, 58.9D).Incluir())
        Assert.True(Nota(902, #11/2/2026#, "2", 500, 2, 9102, 20D).Incluir())
        Assert.True(Nota(901, #11/3/2026#, "1", 501, 1, 9101, 30D).Incluir())
        Assert.True(Nota(903, #11/1/2026#, "3", 499, 1, 9101, 12D).Incluir())
        Dim lNota As New CadastroDLL.cMovimentoNotaAbastecimento
        ' The last note is the latest shift's, whatever the customer.
        Assert.True(lNota.LocalizarUltimo(Empresa))
        Assert.Equal(501, lNota.NumeroNota)
        Assert.False(lNota.LocalizarProximo())
        Assert.True(lNota.LocalizarAnterior())
        Assert.Equal(2S, lNota.Ordem)
        Assert.True(lNota.LocalizarPrimeiro())
        Assert.Equal(499, lNota.NumeroNota)
        Assert.Equal(CDate("00:00:00"), lNota.DataConferencia)
        ' For note 500 on shift "2", which uses orders 1 and 2, ProximaOrdem gives 3. On a shift
        ' with no lines it gives 1.
        Assert.Equal(3S, lNota.ProximaOrdem(Empresa, #11/2/2026#, "2", 500))
        Assert.Equal(1S, lNota.ProximaOrdem(Empresa, #11/2/2026#, "1", 500))
        ' TotalPeriodo adds the lines for that date, shift "2" and type "1": 58.9 + 20 = 78.9.
        Assert.Equal(78.9D, lNota.TotalPeriodo(Empresa, #11/2/2026#, "2", "1"))
        Assert.Equal("02/11/2026", lNota.PrimeiraData(Empresa, 902))
        Assert.Equal("", lNota.PrimeiraData(Empresa, 904))
        Assert.Equal(499, lNota.NumeroNota)
        ' ExisteProduto tells whether any open note of the company uses the product. The same
        ' product under Empresa + 1 is not found.
        Assert.True(lNota.ExisteProduto(Empresa, 9102))
        Assert.False(lNota.ExisteProduto(Empresa + 1S, 9102))
        ' The screen keys a note by company, customer, date, number, order, product and period.
        Assert.True(lNota.LocalizarCodigo(Empresa, 902, #11/2/2026#, 500, 2S, 9102, "2"))
        ' Changing order 2 from 20 to 21 raises the shift total to 58.9 + 21 = 79.9.
        lNota.ValorTotal = 21D
        Assert.True(lNota.Alterar(Empresa, 902, #11/2/2026#, 500, 2S, 9102, "2"))
        Assert.Equal(79.9D, lNota.TotalPeriodo(Empresa, #11/2/2026#, "2", "1"))
        ' Deleting that line removes the only open use of product 9102.
        Assert.True(lNota.Excluir(Empresa, 902, #11/2/2026#, 500, 2S, 9102, "2"))
        Assert.False(lNota.ExisteProduto(Empresa, 9102))
    End Sub

    <Fact>
    Public Sub PagamentoDeNotaGuardaALinhaComOPagamento()
        Assert.True(Nota(905, #11/4/2026#, "1", 600, 1, 9103, 45D).Incluir())
        Dim lNota As New CadastroDLL.cMovimentoNotaAbastecimento
        ' As the payment screen does: the line copied with the payment, then deleted from the open notes.
        Assert.True(lNota.LocalizarCodigo(Empresa, 905, #11/4/2026#, 600, 1S, 9103, "1"))
        ' Copies every field of the loaded open line and adds the payment date, paid value 44
        ' against the total of 45, and cash movement 77.
        Dim lBaixa As New CadastroDLL.cBaixaNotaAbastecimento With {.Empresa = lNota.Empresa, .CodigoCliente = lNota.CodigoCliente, .DataAbastecimento = lNota.DataAbastecimento,
            .NumeroNota = lNota.NumeroNota, .Ordem = lNota.Ordem, .CodigoProduto2 = lNota.CodigoProduto2, .Periodo = lNota.Periodo, .TipoMovimento = lNota.TipoMovimento,
            .Quantidade = lNota.Quantidade, .ValorUnitario = lNota.ValorUnitario, .ValorTotal = lNota.ValorTotal, .Origem = lNota.Origem, .PlacaLetra = lNota.PlacaLetra,
            .PlacaNumero = lNota.PlacaNumero, .Historico = lNota.Historico, .DataConferencia = lNota.DataConferencia,
            .DataPagamento = #11/20/2026#, .ValorPago = 44D, .NumeroMovimentoCaixaBaixa = 77, .DataBaixa = #11/20/2026#}
        ' The paid copy is included before the open line is deleted. Afterwards product 9103
        ' exists only among the paid notes.
        Assert.True(lBaixa.Incluir())
        Assert.True(lNota.Excluir(Empresa, 905, #11/4/2026#, 600, 1S, 9103, "1"))
        Assert.False(lNota.ExisteProduto(Empresa, 9103))
        Assert.True(lBaixa.ExisteProduto(Empresa, 9103))
        Dim lPaga As New CadastroDLL.cBaixaNotaAbastecimento
        ' The paid line is found with the same seven-part key as the open line, and it keeps both
        ' the paid 44 and the total of 45.
        Assert.True(lPaga.LocalizarCodigo(Empresa, 905, #11/4/2026#, 600, 1S, 9103, "1"))
        Assert.Equal(44D, lPaga.ValorPago)
        Assert.Equal(77, lPaga.NumeroMovimentoCaixaBaixa)
        Assert.Equal(45D, lPaga.ValorTotal)
        ' The raw count filters on the payment date written as dd/MM/yyyy text, the same form the
        ' seeding inserts use.
        Assert.Equal(1, Ambiente.Consulta("SELECT COUNT(1) FROM Baixa_Nota_Abastecimento WHERE [Data do Pagamento] = '20/11/2026' AND [Numero do Movimento do Caixa Baixa] = 77").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' Builds an issued voucher for Empresa with period, type, employee and island fixed. Only the
    ''' number, date and value vary between calls.
    ''' </summary>
    Private Shared Function Vale(ByVal pNumero As Integer, ByVal pData As Date, ByVal pValor As Decimal) As CadastroDLL.cMovValeAbastecimentoEmitido
        Return New CadastroDLL.cMovValeAbastecimentoEmitido With {.Empresa = Empresa, .Numero = pNumero, .Data = pData, .Periodo = 1, .TipoMovimento = 1, .Valor = pValor,
            .CodigoFuncionario = 5, .NumeroIlha = 1, .TipoDocumentoOrigem = 1, .NumeroDocumentoOrigem = "", .NomeEmitenteOrigem = "", .NomeMotoristaOrigem = "",
            .NominalA = "", .VeiculoOrigem = "", .PlacaOrigem = "ABC1234"}
    End Function

    <Fact>
    Public Sub ValeEmitidoPorNumeroEDataERecebidoPelaDataDoRecebimento()
        ' Number 70 is issued twice, on different dates with values 10 and 20, and number 71 once.
        Assert.True(Vale(70, #1/10/2026#, 10D).Incluir())
        Assert.True(Vale(70, #11/10/2026#, 20D).Incluir())
        Assert.True(Vale(71, #11/5/2026#, 30D).Incluir())
        Dim lEmitido As New CadastroDLL.cMovValeAbastecimentoEmitido
        ' A number used twice: how many, and the latest of them held.
        Assert.Equal(2, lEmitido.LocalizarCodigoExistente(Empresa, 70))
        Assert.Equal(#11/10/2026#, lEmitido.Data)
        Assert.Equal(0, lEmitido.LocalizarCodigoExistente(Empresa, 72))
        ' PrimeiraData and UltimaData give the company's earliest and latest voucher dates as
        ' dd/MM/yyyy text, or "" when the company has none.
        Assert.Equal("10/01/2026", lEmitido.PrimeiraData(Empresa))
        Assert.Equal("10/11/2026", lEmitido.UltimaData(Empresa))
        Assert.Equal("", lEmitido.UltimaData(Empresa + 1S))
        ' The last voucher is the highest number; browsing goes by number and date.
        Assert.True(lEmitido.LocalizarUltimo(Empresa))
        Assert.Equal(71, lEmitido.Numero)
        Assert.True(lEmitido.LocalizarAnterior())
        Assert.Equal(20D, lEmitido.Valor)
        ' The first voucher is the earlier-dated 70, with value 10. Moving next stays on number 70
        ' and goes to its later date.
        Assert.True(lEmitido.LocalizarPrimeiro())
        Assert.Equal(10D, lEmitido.Valor)
        Assert.True(lEmitido.LocalizarProximo())
        Assert.Equal(#11/10/2026#, lEmitido.Data)
        lEmitido.NumeroMovimentoCaixa = 9
        ' Alterar is keyed by company, number and date together, because a number on its own may
        ' repeat.
        Assert.True(lEmitido.Alterar(Empresa, 70, #11/10/2026#))
        Assert.True(lEmitido.LocalizarCodigo(Empresa, 70, #11/10/2026#))
        Assert.Equal(9, lEmitido.NumeroMovimentoCaixa)

        ' Records that voucher 70 from the later issue was received on a later date, in period 2.
        Dim lRecebido As New CadastroDLL.cMovValeAbastecimentoRecebido With {.Empresa = Empresa, .Numero = 70, .Data = #11/10/2026#, .Periodo = 1, .TipoMovimento = 1,
            .Valor = 20D, .CodigoFuncionario = 5, .PlacaOrigem = "ABC1234", .DataRecebimento = #11/12/2026#, .PeriodoRecebimento = 2, .TipoMovimentoRecebimento = 1,
            .NumeroIlhaRecebimento = 1, .NumeroDocumentoOrigem = "", .NomeEmitenteOrigem = "", .NomeMotoristaOrigem = "", .NominalA = "", .VeiculoOrigem = ""}
        Assert.True(lRecebido.Incluir())
        ' The same object is reused. With the receipt date and number changed, the second Incluir
        ' adds another received row for number 71 and leaves the first row as it was.
        lRecebido.DataRecebimento = #11/14/2026#
        lRecebido.Numero = 71
        Assert.True(lRecebido.Incluir())
        ' LocalizarNumeroData matches the issue date. Passing the receipt date finds nothing.
        Assert.True(lRecebido.LocalizarNumeroData(Empresa, 70, #11/10/2026#))
        Assert.False(lRecebido.LocalizarNumeroData(Empresa, 70, #11/12/2026#))
        Assert.Equal(1, lRecebido.LocalizarCodigoExistente(Empresa, 70))
        ' LocalizarCodigo takes the receipt date as its third key part. From there, moving next
        ' reaches 71, received later, and moving back returns to 70.
        Assert.True(lRecebido.LocalizarCodigo(Empresa, 70, #11/12/2026#))
        Assert.Equal(2S, lRecebido.PeriodoRecebimento)
        Assert.True(lRecebido.LocalizarProximo())
        Assert.Equal(#11/14/2026#, lRecebido.DataRecebimento)
        Assert.True(lRecebido.LocalizarAnterior())
        Assert.Equal(70, lRecebido.Numero)
        lRecebido.PeriodoRecebimento = 3
        ' The change is saved under the receipt key. Once 71 is deleted, the last received row is
        ' 70, and it shows the new period 3.
        Assert.True(lRecebido.Alterar(Empresa, 70, #11/12/2026#))
        Assert.True(lRecebido.Excluir(Empresa, 71, #11/14/2026#))
        Assert.True(lRecebido.LocalizarUltimo(Empresa))
        Assert.Equal(3S, lRecebido.PeriodoRecebimento)
    End Sub

End Class
