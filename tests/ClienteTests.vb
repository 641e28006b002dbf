''' <summary>Customers, agreements, suppliers and staff: lookups by key and by name, the order the
''' screens browse in, the codes they propose, and changes and deletions by key.</summary>
Public Class ClienteTests

    ''' <summary>
    ''' xUnit creates a new instance of the class for each Fact, so Ambiente.Prepara runs before
    ''' every test method in this class, not once for the whole class.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    <Fact>
    Public Sub ClienteAchadoPeloCodigoEPelaRazaoSocialAlteradoEExcluidoPeloCodigo()
        ' DataAlteracao is given a time of day, so the read-back below checks that the time
        ' survives the round trip as well as the date.
        Dim lCliente As New CadastroDLL.cCliente With {.Codigo = 9901, .RazaoSocial = "TRANSPORTES SERRA LTDA", .CGC = "12345678000190",
                                                      .CodigoVencimento = 2, .Inativo = False, .GeraNotaAbastecimento = True,
                                                      .DataAlteracao = #3/15/2026 10:20:30 AM#}
        Assert.True(lCliente.Incluir())
        Dim lAchado As New CadastroDLL.cCliente
        ' LocalizarNome needs the whole name. The exact name finds code 9901, and the same object
        ' then exposes every field of that row. The bare first word is refused, so the lookup is
        ' not a prefix search.
        Assert.True(lAchado.LocalizarNome("TRANSPORTES SERRA LTDA"))
        Assert.Equal(9901, lAchado.Codigo)
        Assert.True(lAchado.GeraNotaAbastecimento)
        Assert.Equal(#3/15/2026 10:20:30 AM#, lAchado.DataAlteracao)
        Assert.False(lAchado.LocalizarNome("TRANSPORTES"))

        ' The NF-e copy of a customer lives in its own table.
        Assert.True(New CadastroDLL.cClienteNFe With {.Codigo = 9901, .RazaoSocial = "TRANSPORTES SERRA LTDA"}.Incluir())

        ' The changes are made on the object that was included and written with Alterar under key
        ' 9901. The separate lAchado object reads them back, so the checks go through the table
        ' and not through the object in memory.
        lCliente.RazaoSocial = "TRANSPORTES SERRA S/A"
        lCliente.Inativo = True
        Assert.True(lCliente.Alterar(9901))
        Assert.True(lAchado.LocalizarCodigo(9901))
        Assert.Equal("TRANSPORTES SERRA S/A", lAchado.RazaoSocial)
        Assert.True(lAchado.Inativo)

        ' Excluir reports whether a row went away. The first call returns True. The second call,
        ' with the key already gone, returns False rather than succeeding quietly.
        Assert.True(lCliente.Excluir(9901))
        Assert.False(lAchado.LocalizarCodigo(9901))
        Assert.False(lCliente.Excluir(9901))
        ' The NF-e copy included before the rename is untouched by both Alterar and Excluir. It
        ' still holds the old name, so changes to the main customer do not reach that table.
        Dim lNFe As New CadastroDLL.cClienteNFe
        Assert.True(lNFe.LocalizarCodigo(9901))
        Assert.Equal("TRANSPORTES SERRA LTDA", lNFe.RazaoSocial)
    End Sub

    <Fact>
    Public Sub ClienteNavegaNaOrdemDoCodigoEPropoeOCodigoSeguinte()
        ' The codes go in out of order (13, 11, 12). That way the navigation below can only pass
        ' if it follows code order and not insertion order.
        For Each lCodigo As Integer In {999913, 999911, 999912}
            Assert.True(New CadastroDLL.cCliente With {.Codigo = lCodigo, .RazaoSocial = "CLIENTE " & lCodigo}.Incluir())
        Next
        Dim lCliente As New CadastroDLL.cCliente
        ' ProximoCodigo proposes one past the highest code present. With 999913 as the top code,
        ' it gives 999914.
        Assert.Equal(999914, lCliente.ProximoCodigo())
        ' Navigation runs in code order. LocalizarUltimo lands on 999913, LocalizarAnterior steps
        ' back to 999912 and then 999911, and LocalizarProximo returns to 999912. From the last
        ' row, LocalizarProximo returns False instead of wrapping round.
        Assert.True(lCliente.LocalizarUltimo())
        Assert.Equal(999913, lCliente.Codigo)
        Assert.True(lCliente.LocalizarAnterior())
        Assert.Equal(999912, lCliente.Codigo)
        Assert.True(lCliente.LocalizarAnterior())
        Assert.Equal(999911, lCliente.Codigo)
        Assert.True(lCliente.LocalizarProximo())
        Assert.Equal("CLIENTE 999912", lCliente.RazaoSocial)
        Assert.True(lCliente.LocalizarUltimo())
        Assert.False(lCliente.LocalizarProximo())
        ' The first customer is compared with MIN(Codigo) read from the table, not with a fixed
        ' code, because other rows of Cliente may sort below the ones this test inserts.
        Assert.True(lCliente.LocalizarPrimeiro())
        Assert.Equal(CInt(Ambiente.Consulta("SELECT MIN(Codigo) FROM Cliente").Rows(0)(0)), lCliente.Codigo)
    End Sub

    <Fact>
    Public Sub FornecedorPorEmpresaCopiadoDeOutraEmpresa()
        ' Suppliers are keyed by company and code: codes 1 and 2 in company 91, and code 5 in 92.
        ' The Short literals keep the Object array values of the same type as the properties they
        ' are assigned to.
        For Each lDados As Object() In {New Object() {91S, 1S, "AUTO PECAS NORTE", "11111111000111"}, New Object() {91S, 2S, "DISTRIBUIDORA SUL", "22222222000122"},
                                       New Object() {92S, 5S, "OFICINA CENTRO", "33333333000133"}}
            Assert.True(New CadastroDLL.cFornecedor With {.Empresa = lDados(0), .Codigo = lDados(1), .Nome = lDados(2), .CGC = lDados(3), .CodigoConta = 4,
                                                         .DataAlteracao = #1/10/2026#}.Incluir())
        Next
        Dim lFornecedor As New CadastroDLL.cFornecedor
        ' LocalizarUltimo is limited to the company it is given. Company 91's last supplier is
        ' code 2, and company 92's is code 5.
        Assert.True(lFornecedor.LocalizarUltimo(91))
        Assert.Equal("DISTRIBUIDORA SUL", lFornecedor.Nome)
        Assert.True(lFornecedor.LocalizarUltimo(92))
        Assert.Equal(5S, lFornecedor.Codigo)
        ' Name and CNPJ lookups also filter by company. A name or number that exists only under 91
        ' is not found when searched under 92.
        Assert.False(lFornecedor.LocalizarNome(92, "AUTO PECAS NORTE"))
        Assert.True(lFornecedor.LocalizarNome(91, "AUTO PECAS NORTE"))
        Assert.Equal(1S, lFornecedor.Codigo)
        Assert.True(lFornecedor.LocalizarCNPJ(91, "22222222000122"))
        Assert.Equal(2S, lFornecedor.Codigo)
        Assert.False(lFornecedor.LocalizarCNPJ(92, "22222222000122"))

        ' IncluiDeOutraEmpresa(91, 93) copies company 91's suppliers into 93. For source 94, where
        ' this test inserted nothing, the expected result is False. The copy is independent of its
        ' source: deleting 91/2 leaves 93's code 2 with the same name and account, and 93 ends
        ' with two rows.
        Assert.True(lFornecedor.IncluiDeOutraEmpresa(91, 93))
        Assert.False(lFornecedor.IncluiDeOutraEmpresa(94, 95))
        Assert.True(lFornecedor.Excluir(91, 2))
        Assert.False(lFornecedor.LocalizarCodigo(91, 2))
        Assert.True(lFornecedor.LocalizarCodigo(93, 2))
        Assert.Equal("DISTRIBUIDORA SUL", lFornecedor.Nome)
        Assert.Equal(4S, lFornecedor.CodigoConta)
        Assert.Equal(2, Ambiente.Consulta("SELECT COUNT(1) FROM Fornecedor WHERE Empresa = 93").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CodigosNumeradosDentroDoConvenioDoClienteEDoFuncionario()
        ' LocalizarProximoCodigo numbers holders within one agreement. An agreement with no
        ' holders starts at 1. Agreement 91, holding 1 and 2, proposes 3. Agreement 92, holding
        ' only 7, proposes 8.
        Dim lConveniado As New CadastroDLL.cClienteConveniado
        Assert.Equal(1, lConveniado.LocalizarProximoCodigo(91))
        For Each lDados As Object() In {New Object() {91S, 1, "JOAO"}, New Object() {91S, 2, "MARIA"}, New Object() {92S, 7, "PEDRO"}}
            Assert.True(New CadastroDLL.cClienteConveniado With {.CodigoConvenio = lDados(0), .CodigoConveniado = lDados(1), .Nome = lDados(2)}.Incluir())
        Next
        Assert.Equal(3, lConveniado.LocalizarProximoCodigo(91))
        Assert.Equal(8, lConveniado.LocalizarProximoCodigo(92))
        Assert.False(lConveniado.LocalizarNome(92, "MARIA"))
        Assert.True(lConveniado.LocalizarNome(91, "MARIA"))
        Assert.Equal(2, lConveniado.CodigoConveniado)

        ' Vehicles are numbered per customer in the same way, as a Short. Customer 9921, with
        ' vehicle 1, proposes 2. Customer 9922, with none, starts at 1.
        Assert.True(New CadastroDLL.cVeiculoCliente With {.CodigoCliente = 9921, .CodigoVeiculo = 1, .Nome = "CAMINHAO", .PlacaLetra = "ABC", .PlacaNumero = 1234}.Incluir())
        Dim lVeiculo As New CadastroDLL.cVeiculoCliente
        Assert.Equal(2S, lVeiculo.LocalizarProximoCodigo(9921))
        Assert.Equal(1S, lVeiculo.LocalizarProximoCodigo(9922))
        Assert.True(lVeiculo.LocalizarNome(9921, "CAMINHAO"))
        Assert.Equal(1234S, lVeiculo.PlacaNumero)

        ' Dependents are keyed by company, employee and dependent code.
        ' LocalizarUltimoDependente(91, 10) gives employee 10's highest dependent, 2.
        ' LocalizarUltimo(91) gives the company's last row overall, which is employee 11's
        ' dependent 1.
        For Each lDados As Short() In {New Short() {91, 10, 1}, New Short() {91, 10, 2}, New Short() {91, 11, 1}}
            Assert.True(New CadastroDLL.cDependente With {.Empresa = lDados(0), .CodigoFuncionario = lDados(1), .CodigoDependente = lDados(2),
                                                         .Nome = "DEPENDENTE " & lDados(1) & "." & lDados(2), .DataNascimento = #5/20/2015#}.Incluir())
        Next
        Dim lDependente As New CadastroDLL.cDependente
        Assert.True(lDependente.LocalizarUltimoDependente(91, 10))
        Assert.Equal(2S, lDependente.CodigoDependente)
        Assert.True(lDependente.LocalizarUltimo(91))
        Assert.Equal("DEPENDENTE 11.1", lDependente.Nome)
        ' The name search is limited to one employee. A dependent of employee 10 is not found
        ' under employee 11, even within the same company.
        Assert.False(lDependente.LocalizarNome(91, 11, "DEPENDENTE 10.2"))
        Assert.True(lDependente.LocalizarNome(91, 10, "DEPENDENTE 10.2"))
        Assert.Equal(#5/20/2015#, lDependente.DataNascimento)
    End Sub

    <Fact>
    Public Sub ClienteTemporarioDaEmpresaComCodigoLivreEmTodas()
        ' Temporary customers are keyed by company and code, but ProximoCodigo takes no company.
        ' With 9931 in company 91 and 9935 in 92, it proposes 9936, one past the highest code
        ' across companies.
        Assert.True(New CadastroDLL.cClienteTemporario With {.Empresa = 91, .Codigo = 9931, .RazaoSocial = "CLIENTE DE PASSAGEM"}.Incluir())
        Assert.True(New CadastroDLL.cClienteTemporario With {.Empresa = 92, .Codigo = 9935, .RazaoSocial = "OUTRA EMPRESA"}.Incluir())
        Dim lTemporario As New CadastroDLL.cClienteTemporario
        Assert.Equal(9936, lTemporario.ProximoCodigo())
        Assert.True(lTemporario.LocalizarUltimo(91))
        Assert.Equal(9931, lTemporario.Codigo)
        Assert.False(lTemporario.LocalizarNome(92, "CLIENTE DE PASSAGEM"))
        Assert.True(lTemporario.LocalizarNome(91, "CLIENTE DE PASSAGEM"))
        ' CodigoDefinitivo is set on the object positioned by LocalizarNome, and Alterar(91, 9931)
        ' writes it back under that key.
        lTemporario.CodigoDefinitivo = 9901
        Assert.True(lTemporario.Alterar(91, 9931))
        Assert.True(lTemporario.LocalizarCodigo(91, 9931))
        Assert.Equal(9901, lTemporario.CodigoDefinitivo)
        Assert.True(lTemporario.Excluir(91, 9931))
        ' Once the company's temporary customer is deleted, the test expects LocalizarUltimo(91)
        ' to find nothing and return False.
        Assert.False(lTemporario.LocalizarUltimo(91))
    End Sub

    <Fact>
    Public Sub CartaoDeAbastecimentoPeloNumeroEPosicoesLimpasSoNaEmpresa()
        ' Employees are looked up by company and name. The same name under company 92 is not
        ' found, and the found row carries its user code 3.
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 91, .Codigo = 10, .Nome = "CARLOS FRENTISTA", .Situacao = "A", .CodigoUsuario = 3}.Incluir())
        Dim lFuncionario As New CadastroDLL.cFuncionario
        Assert.False(lFuncionario.LocalizarNome(92, "CARLOS FRENTISTA"))
        Assert.True(lFuncionario.LocalizarNome(91, "CARLOS FRENTISTA"))
        Assert.Equal(3S, lFuncionario.CodigoUsuario)

        ' Card A100 exists in both companies 91 and 92 with different PosicaoRegistro strings.
        ' This is what lets the clearing step below show which company it touches.
        For Each lDados As Object() In {New Object() {91S, "A100", "1"}, New Object() {91S, "A200", "2"}, New Object() {92S, "A100", "7"}}
            Assert.True(New CadastroDLL.cCartaoAbastecimento With {.Empresa = lDados(0), .NumeroCartao = lDados(1), .CodigoFuncionario = 10, .Periodo = 1,
                                                                  .PosicaoRegistro = lDados(2)}.Incluir())
        Next
        Dim lCartao As New CadastroDLL.cCartaoAbastecimento
        ' LocalizarUltimo(91) follows card-number order, so A200 comes after A100.
        Assert.True(lCartao.LocalizarUltimo(91))
        Assert.Equal("A200", lCartao.NumeroCartao)
        Assert.True(lCartao.LocalizarNumeroCartao(91, "A100"))
        lCartao.Periodo = 3
        Assert.True(lCartao.Alterar(91, "A100"))

        ' ExcluirTodosIdentFid does not remove cards. Company 91's A100 is still found, with
        ' PosicaoRegistro emptied and the Periodo of 3 set just before kept. Company 92's A100
        ' keeps "7", so the clearing is limited to the company given.
        Assert.True(lCartao.ExcluirTodosIdentFid(91))
        Assert.True(lCartao.LocalizarNumeroCartao(91, "A100"))
        Assert.Equal("", lCartao.PosicaoRegistro)
        Assert.Equal(3S, lCartao.Periodo)
        Assert.True(lCartao.LocalizarNumeroCartao(92, "A100"))
        Assert.Equal("7", lCartao.PosicaoRegistro)
        ' Excluir, unlike the call above, removes the card row by company and number.
        Assert.True(lCartao.Excluir(92, "A100"))
        Assert.False(lCartao.LocalizarNumeroCartao(92, "A100"))
    End Sub

    <Fact>
    Public Sub TabelasPorMesEVencimentoPeloCodigo()
        ' Award tables are keyed by company and month, with MesAno as a Date. Only the base value
        ' differs between rows.
        For Each lDados As Object() In {New Object() {91S, #1/1/2026#, 1000D}, New Object() {91S, #2/1/2026#, 1500D}, New Object() {92S, #3/1/2026#, 900D}}
            Assert.True(New CadastroDLL.cPremiacao With {.Empresa = lDados(0), .MesAno = lDados(1), .ValorBase = lDados(2), .PercentualBase1 = 80, .PercentualComissao1 = 1.5D}.Incluir())
        Next
        Dim lPremiacao As New CadastroDLL.cPremiacao
        ' Within company 91 the last row is the later month. LocalizarAnterior steps back to the
        ' earlier month, whose base value and commission percentage read back as they were
        ' inserted.
        Assert.True(lPremiacao.LocalizarUltimo(91))
        Assert.Equal(#2/1/2026#, lPremiacao.MesAno)
        Assert.True(lPremiacao.LocalizarAnterior())
        Assert.Equal(1000D, lPremiacao.ValorBase)
        Assert.Equal(1.5D, lPremiacao.PercentualComissao1)
        lPremiacao.ValorBase = 1200D
        ' The key for Alterar comes from CDate of a string. Day and month are both 01, so the
        ' parse yields the same date whether the culture reads day or month first.
        Assert.True(lPremiacao.Alterar(91, CDate("01/01/2026")))
        Assert.True(lPremiacao.LocalizarCodigo(91, #1/1/2026#))
        Assert.Equal(1200D, lPremiacao.ValorBase)
        ' After the later month is deleted, LocalizarUltimo(91) falls back to the earlier one,
        ' carrying the altered value.
        Assert.True(lPremiacao.Excluir(91, #2/1/2026#))
        Assert.True(lPremiacao.LocalizarUltimo(91))
        Assert.Equal(#1/1/2026#, lPremiacao.MesAno)

        ' The payroll table is keyed by MesAno as a six-character year-month string, not a Date.
        ' LocalizarProximo moves from one key to the next in that string's order.
        Assert.True(New CadastroDLL.CTabelaFolha With {.MesAno = "202512", .SalarioMinimo = 1518D}.Incluir())
        Assert.True(New CadastroDLL.CTabelaFolha With {.MesAno = "202601", .SalarioMinimo = 1621D, .Percentual1 = 7.5D}.Incluir())
        Dim lFolha As New CadastroDLL.CTabelaFolha
        Assert.True(lFolha.LocalizarCodigo("202512"))
        Assert.True(lFolha.LocalizarProximo())
        Assert.Equal("202601", lFolha.MesAno)
        Assert.Equal(7.5D, lFolha.Percentual1)

        ' The due-date rule has three day ranges. Each range is mapped to its own due day, and all
        ' of them are Short fields.
        Assert.True(New CadastroDLL.cVencimento With {.Codigo = 91, .Dia1Inicial = 21, .Dia1Final = 31, .Dia1Vencimento = 10,
                                                     .Dia2Inicial = 11, .Dia2Final = 20, .Dia2Vencimento = 15, .Dia3Inicial = 1, .Dia3Final = 10, .Dia3Vencimento = 5}.Incluir())
        Dim lVencimento As New CadastroDLL.cVencimento
        ' The key is passed as a Short here, later as an Integer, and to Alterar and Excluir as
        ' the string "91". Each call converts it to the same key.
        Assert.True(lVencimento.LocalizarCodigo(91S))
        ' All nine fields are compared as one array, so a failure shows the position that differs.
        Assert.Equal(New Short() {21, 31, 10, 11, 20, 15, 1, 10, 5},
                     New Short() {lVencimento.Dia1Inicial, lVencimento.Dia1Final, lVencimento.Dia1Vencimento, lVencimento.Dia2Inicial, lVencimento.Dia2Final,
                                  lVencimento.Dia2Vencimento, lVencimento.Dia3Inicial, lVencimento.Dia3Final, lVencimento.Dia3Vencimento})
        lVencimento.Dia3Vencimento = 8
        Assert.True(lVencimento.Alterar("91"))
        Assert.True(lVencimento.LocalizarCodigo(91))
        Assert.Equal(8S, lVencimento.Dia3Vencimento)
        Assert.True(lVencimento.Excluir("91"))
        Assert.False(lVencimento.LocalizarCodigo(91))
    End Sub

End Class
