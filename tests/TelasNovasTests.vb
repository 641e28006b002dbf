''' <summary>The screens the program opens that its first files lacked, each opened as the program
''' opens it: the globals and gString its caller sets, its controls filled, its Ok clicked, the
''' record read back through the data class. Companies 973 to 979.</summary>
Public Class TelasNovasTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test here starts with Ambiente.Prepara.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>Opens a screen as its caller does: the company, the user and the caller's gString.</summary>
    Private Shared Function Abre(Of T As Form)(ByVal pEmpresa As Short, Optional ByVal pString As String = "") As T
        ' gString is set before Telas.Inicia opens the form, so the form sees its caller's string
        ' as it loads; neither Inicia nor Abre assigns gString.
        sgp_variaveis_globais.gString = pString
        ' Opens as user 1 with the default sgp.ini path.
        Return Telas.Inicia(Of T)(pEmpresa)
    End Function

    ''' <summary>
    ''' Seeds a company for the pump screens: two periods, one island, fuel "GC", and pump 1 on tank
    ''' 1, island 1, with cost 4 and sale price 5. The cost of 4 comes back on the saved reading in
    ''' the caixa test.
    ''' </summary>
    Private Shared Sub Bomba(ByVal pEmpresa As Short)
        Assert.True(New CadastroDLL.cConfiguracao With {.Empresa = pEmpresa, .QuantidadePeriodos = 2, .QuantidadeIlha = 1}.Incluir())
        Assert.True(New CadastroDLL.cCombustivel With {.Empresa = pEmpresa, .Codigo = "GC", .Nome = "GASOLINA COMUM"}.Incluir())
        Assert.True(New CadastroDLL.cBomba With {.Empresa = pEmpresa, .Codigo = 1, .TipoCombustivel = "GC", .PrecoCusto = 4, .PrecoVenda = 5, .NumeroTanque = 1, .NumeroIlha = 1}.Incluir())
    End Sub

    <Fact>
    Public Sub CadastroEmpresaGravaEnderecoEDocumentos()
        ' Opens under company 1; the new company, 974, is typed into the screen.
        Dim lTela As Form = Abre(Of cadastro_empresa)(1)
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txt_codigo", "974")
        Telas.Digita(lTela, "txt_nome", "POSTO DAS TELAS")
        Telas.Digita(lTela, "txt_cidade", "CURITIBA")
        Telas.Digita(lTela, "txt_estado", "PR")
        Telas.Digita(lTela, "txt_cgc", "12345678000190")
        Telas.Digita(lTela, "txt_inscricao_estadual", "9012345678")
        Telas.Digita(lTela, "txt_empresa_global", "15")
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        Dim lEmpresa As New CadastroDLL.cEmpresa
        ' The joined Mensagens is the failure text, so a failed lookup shows every message box the
        ' screen raised.
        Assert.True(lEmpresa.LocalizarCodigo(974S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("POSTO DAS TELAS", lEmpresa.Nome)
        Assert.Equal("PR", lEmpresa.Estado)
        Assert.Equal("12345678000190", lEmpresa.CGC)
        Assert.Equal("9012345678", lEmpresa.InscricaoEstadual)
        ' The typed text "15" is read back as the Short 15.
        Assert.Equal(15S, lEmpresa.EmpresaGlobal)
    End Sub

    <Fact>
    Public Sub CadastroFuncionarioGravaNaEmpresaComSenhaESituacao()
        Dim lTela As Form = Abre(Of cadastro_funcionario)(975)
        Telas.Clica(lTela, "cmd_novo")
        ' The company has no employee yet: the code proposed is 1.
        Assert.Equal("1", Telas.Controle(lTela, "txt_codigo").Text)
        Telas.Digita(lTela, "txt_nome", "MARIA DO CAIXA")
        Telas.Digita(lTela, "txt_cargo", "CAIXA")
        ' A checked inactive box is stored as Situacao "I".
        CType(Telas.Controle(lTela, "chk_inativo"), CheckBox).Checked = True
        Telas.Digita(lTela, "txt_senha", "1234")
        Telas.Digita(lTela, "txt_usuario", "3")
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        Dim lFuncionario As New CadastroDLL.cFuncionario
        ' Employees are keyed by company plus code, here 975 and 1.
        Assert.True(lFuncionario.LocalizarCodigo(975S, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("MARIA DO CAIXA", lFuncionario.Nome)
        Assert.Equal("I", lFuncionario.Situacao)
        ' Read as the fill authorisation reads it.
        Assert.Equal("1234", DesKriptografa(lFuncionario.Senha))
        Assert.Equal(3S, lFuncionario.CodigoUsuario)
    End Sub

    ''' <summary>cadastro_tabela_folha's search opens on the month: from this month on.</summary>
    <Fact>
    Public Sub ConsultaTabelaFolhaAbreListandoDoMes()
        ' No search saved (another test's Ok saves one), so it opens on its own field.
        Ambiente.Executa("DELETE FROM ConfiguracaoPesquisa WHERE Programa = 'consulta_tabela_folha'")
        ' MesAno "239911" and gDataDef of 1 Nov 2399 are the same month, so a listing that starts
        ' at this month shows the row first, in cell (0, 0).
        Assert.True(New CadastroDLL.CTabelaFolha With {.MesAno = "239911", .SalarioMinimo = 1600}.Incluir())
        gDataDef = #11/1/2399#
        Dim lTela As Form = Abre(Of consulta_tabela_folha)(1)
        Assert.Equal("[Mes Ano]", Telas.Controle(lTela, "cbo_campo").Text)
        Assert.Equal("239911", CType(Telas.Controle(lTela, "dgDados"), DataGrid)(0, 0))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroLancamentoPadraoGravaContasEPrograma()
        ' The two accounts and program 30976 are seeded before the screen opens, because
        ' SelectedValue can pick only a value that is already among the combos' items.
        Assert.True(New CadastroDLL.cPlanoConta With {.Empresa = 976, .Codigo = "111010001", .Nome = "CAIXA", .CodigoGrupo = "11101", .TipoConta = "A"}.Incluir())
        Assert.True(New CadastroDLL.cPlanoConta With {.Empresa = 976, .Codigo = "311010001", .Nome = "VENDAS", .CodigoGrupo = "31101", .TipoConta = "A"}.Incluir())
        Assert.True(New CadastroDLL.cPrograma With {.Codigo = 30976, .NomeparaMenu = "Bomba das Telas", .NomeInterno = "MovimentoBomba", .NomenoDisco = "zz_telas",
                                                   .Tipo = "MO", .Configuravel = "N", .Observacao = ""}.Incluir())
        Dim lTela As Form = Abre(Of CadastroLancamentoPadrao)(976)
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtNome", "VENDA DE COMBUSTIVEL")
        CType(Telas.Controle(lTela, "cboContaDebito"), ComboBox).SelectedValue = "111010001"
        CType(Telas.Controle(lTela, "cboContaCredito"), ComboBox).SelectedValue = "311010001"
        ' The value is given as a Short (30976S), the type the program code is read back as.
        CType(Telas.Controle(lTela, "cboPrograma"), ComboBox).SelectedValue = 30976S
        CType(Telas.Controle(lTela, "chkInformaComplemento"), CheckBox).Checked = True
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        Dim lLancamento As New CadastroDLL.cLancamentoPadrao
        ' This is the company's first standard entry, so it gets code 1.
        Assert.True(lLancamento.LocalizarCodigo(976S, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("VENDA DE COMBUSTIVEL", lLancamento.Nome)
        Assert.Equal("111010001", lLancamento.ContaDebito)
        Assert.Equal("311010001", lLancamento.ContaCredito)
        Assert.Equal(30976S, lLancamento.CodigoPrograma)
        Assert.True(lLancamento.InformaComplemento)
        ' An option that was never checked is stored as False.
        Assert.False(lLancamento.InformaNumeroDocumento)
    End Sub

    <Fact>
    Public Sub AberturaCaixaPedidaPelaConsultaDevolveOCaixaAberto()
        Assert.True(New CadastroDLL.cConfiguracao With {.Empresa = 977, .QuantidadePeriodos = 3, .QuantidadeIlha = 2}.Incluir())
        ' Movement type 977 is the same number passed as the third field of gString below.
        Assert.True(New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 977, .Nome = "PISTA DAS TELAS"}.Incluir())
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 977, .Codigo = 5, .Nome = "JOAO FRENTISTA", .Situacao = "A"}.Incluir())
        ' ConsultaAberturaCaixa's Novo, called with its movement type.
        Dim lTela As Form = Abre(Of MovimentoAberturaCaixa)(977, "Incluir|@|CriaRegistroConsulta|@|977|@|")
        Telas.Digita(lTela, "txtData", "17/12/2026")
        ' Index 1 yields period 2, as the second field of the returned string shows.
        CType(Telas.Controle(lTela, "cboPeriodo"), ComboBox).SelectedIndex = 1
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedIndex = 0
        Telas.Clica(lTela, "btnOk")
        ' Here Ok closes the screen itself; the other tests close their screens after Ok.
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))
        ' On closing, the screen writes the new record back into gString. The record key below
        ' uses the same values: company 977, the date, "NF", period 2, 1, employee 5 and type 977.
        Assert.Equal("17/12/2026|@|2|@|977|@|1|@|5|@|NF|@|", sgp_variaveis_globais.gString)
        Assert.True(New CadastroDLL.cAberturaCaixa().LocalizarCodigo(977S, #12/17/2026#, "NF", 2S, 1S, 5S, 977S))
    End Sub

    <Fact>
    Public Sub MovimentoBombaDoCaixaGravaLeiturasEVendaNoCaixa()
        Bomba(978)
        ' Day 16 closes this nozzle at 1000, the value the next day's reading opens with.
        Assert.True(New CadastroDLL.cMovimentoBomba With {.Empresa = 978, .Data = #12/16/2026#, .Periodo = 2, .NumeroIlha = 1, .SubCaixa = 999, .CodigoBomba = 1,
                                                         .TipoCombustivel = "GC", .PrecoVenda = 5, .Abertura = 900, .Encerrante = 1000, .QuantidadeSaida = 100}.Incluir())
        Assert.True(New CadastroDLL.cIntegracaoCaixa With {.Empresa = 978, .NomeIntegracao = "VENDA DE COMBUSTIVEIS", .ContaDebito = "111010001",
                                                          .ContaCredito = "311010001", .HistoricoPadrao = 5}.Incluir())
        ' MovimentoCaixaPista's Novo for a standard entry of the pumps.
        Dim lTela As Form = Abre(Of MovimentoBomba)(978, "CaixaPista|@|Incluir|@|17/12/2026|@|1|@|2|@|1|@|999|@|7|@|")
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dgDados"), DataGrid)
        ' The nozzle opens at its last closing.
        Assert.Equal(1000D, lGrade(0, 3))
        ' Column 4 takes the closing: 1100 - 1000 gives the 100 litres checked below.
        lGrade(0, 4) = 1100D
        Telas.Clica(lTela, "btnOk")
        Assert.True(lTela.IsDisposed, String.Join(vbLf, Telas.Mensagens))

        Dim lLeitura As New CadastroDLL.cMovimentoBomba
        Assert.True(lLeitura.LocalizarCodigo(978, #12/17/2026#, 1, 1, 999, 1))
        Assert.Equal(1100D, lLeitura.Encerrante)
        Assert.Equal(100D, lLeitura.QuantidadeSaida)
        Assert.Equal(4D, lLeitura.PrecoCusto)
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarPrimeiro(978, #12/17/2026#))
        ' 100 litres × sale price 5 = 500 recorded in the cash register.
        Assert.Equal(500D, lCaixa.Valor)
        ' DadosInterno tags the entry with "BOMBA" and sub-register 999.
        Assert.Equal("BOMBA|@|999|@|", lCaixa.DadosInterno)
        Assert.Equal("GASOLINA COMUM Per:1 Ilha:1 SubCx:999", lCaixa.Complemento)
        Assert.Equal(7S, lCaixa.CodigoLancamentoPadrao)
        Assert.Equal(2S, lCaixa.TipoMovimento)
    End Sub

    <Fact>
    Public Sub MovimentoBombaMecGravaNaSuaTabelaSemCaixa()
        Bomba(979)
        Dim lTela As Form = Abre(Of MovimentoBombaMec)(979)
        Telas.Clica(lTela, "btnNovo")
        ' The value put in column 4 is read back below as QuantidadeSaida.
        CType(Telas.Controle(lTela, "dgDados"), DataGrid)(0, 4) = 250D
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        ' NomeTabela points the data class at Movimento_Bomba_Mec, with the same key as the main
        ' table; Novo dates the row today.
        Dim lLeitura As New CadastroDLL.cMovimentoBomba With {.NomeTabela = "Movimento_Bomba_Mec"}
        Assert.True(lLeitura.LocalizarCodigo(979, Today, 1, 1, 999, 1), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(250D, lLeitura.QuantidadeSaida)
        ' Nothing was written to the main pump table or to the cash register for company 979.
        Assert.False(New CadastroDLL.cMovimentoBomba().LocalizarUltimo(979))
        Assert.False(New CadastroDLL.cMovimentoCaixaPista().LocalizarPrimeiro(979, Today))
    End Sub

    <Fact>
    Public Sub LivroLMCMostraAPaginaEGravaOFechamento()
        ' The seeded rows are dated yesterday, the day the page opens on.
        Dim lDia As Date = Today.AddDays(-1)
        Assert.True(New CadastroDLL.cCombustivel With {.Empresa = 973, .Codigo = "GC", .Nome = "GASOLINA COMUM"}.Incluir())
        Assert.True(New CadastroDLL.cTanqueCombustivel With {.Empresa = 973, .NumeroTanque = 1, .TipoCombustivel = "GC", .CapacidadeArmazenamento = 15000}.Incluir())
        Assert.True(New CadastroDLL.cMedicaoCombustivel With {.Empresa = 973, .Data = lDia, .NumeroTanque = 1, .TipoCombustivel = "GC", .Quantidade = 5000}.Incluir())
        Assert.True(New CadastroDLL.cEntradaCombustivel With {.Empresa = 973, .Data = lDia, .TipoCombustivel = "GC", .NumeroNota = "9731", .Item = 1, .Quantidade = 3000}.Incluir())
        Assert.True(New CadastroDLL.cMovimentoBomba With {.Empresa = 973, .Data = lDia, .Periodo = 1, .NumeroIlha = 1, .SubCaixa = 999, .CodigoBomba = 1,
                                                         .TipoCombustivel = "GC", .QuantidadeSaida = 2000}.Incluir())
        ' The page opens on yesterday: 5,000 measured + 3,000 received - 2,000 sold.
        Dim lTela As Form = Abre(Of MovimentoLivroLMC)(973)
        ' Comparing with Format(…, "n") follows the label's own number format, so the assert does
        ' not depend on the culture's separators.
        Assert.Equal(Format(6000D, "n"), Telas.Controle(lTela, "lblEscritural").Text)
        CType(Telas.Controle(lTela, "dgDados"), DataGrid)(0, 1) = 5950D
        Telas.Clica(lTela, "btnOk")
        ' 5950 measured - 6000 book stock = -50.
        Assert.Equal(Format(-50D, "n"), Telas.Controle(lTela, "lblPerdaGanho").Text)
        lTela.Close()
        Dim lMedicao As New CadastroDLL.cMedicaoCombustivel
        ' The closing measurement is saved under today's date on tank 1, not under yesterday's.
        Assert.True(lMedicao.LocalizarCodigo(973S, Today, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(5950D, lMedicao.Quantidade)
    End Sub

End Class
