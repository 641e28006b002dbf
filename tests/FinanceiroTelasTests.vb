''' <summary>The finance and banking screens, each through its own code: the registrations save,
''' the movement screens record, the consulta and the choice dialogs hand back what was chosen.</summary>
Public Class FinanceiroTelasTests

    ''' <summary>
    ''' xUnit builds a new instance of this class for every Fact, so Ambiente.Prepara runs again
    ''' before each test.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>Opens a screen as the start does, for company pEmpresa, with pDialogo answering the
    ''' windows it opens (the window manager on the display activates it).</summary>
    Private Shared Function Abre(Of T As Form)(ByVal pEmpresa As Short, Optional ByVal pDialogo As Func(Of Form, DialogResult) = Nothing) As T
        ' Atende runs before Dialogo is assigned. Because Atende drops the dialog answerer,
        ' swapping these two lines would lose pDialogo before the screen opens.
        Telas.Atende()
        Telas.Dialogo = pDialogo
        ' These globals are set before the form is created so that its Load reads this company,
        ' user, access level and working date.
        bdSqlServer = True
        ' The working date literal is month/day, so #3/10/2026# is 10 March 2026. That is why the
        ' assertions elsewhere expect "10/03/2026".
        gEmpresa = pEmpresa : gUsuario = 1 : gNivelAcesso = 1 : gDataDef = #3/10/2026#
        ' Not Telas.Abre, whose Atende would drop pDialogo before Load opens the screen's dialogs.
        Dim lTela As T = Activator.CreateInstance(Of T)()
        ' Show raises Load, which may open dialogs answered through Telas.Dialogo. DoEvents then
        ' lets the queued messages run before the screen is handed back.
        lTela.Show()
        Application.DoEvents()
        Return lTela
    End Function

    ''' <summary>Types into a field as a person does: enters it, types, and goes on to pProximo
    ''' (where the screen's Enter key leads) or with Tab to the next field.</summary>
    Private Shared Sub Preenche(ByVal pTela As Form, ByVal pNome As String, ByVal pTexto As String, Optional ByVal pProximo As String = "")
        Dim lCampo As Control = Telas.Controle(pTela, pNome)
        ' Focusing first and pumping messages lets the field's enter handlers run before its text
        ' changes, as they would for a person.
        lCampo.Focus()
        Application.DoEvents()
        lCampo.Text = pTexto
        ' With no pProximo, SelectNextControl moves forward through tab stops, nested containers
        ' included, wrapping at the end. Otherwise focus jumps to pProximo, for example txtValor
        ' to txtDocumento. Either way the field loses focus, so its leave and validation code
        ' runs.
        If pProximo = "" Then pTela.SelectNextControl(lCampo, True, True, True, True) Else Telas.Controle(pTela, pProximo).Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Double-clicks the grid row whose first column is pCodigo.</summary>
    Private Shared Sub EscolheNaGrade(ByVal pTela As Form, ByVal pGrade As String, ByVal pCodigo As Integer)
        Dim lGrade As DataGrid = CType(Telas.Controle(pTela, pGrade), DataGrid)
        ' The loop does not stop at a match, so the last row whose first column equals pCodigo
        ' becomes current. If no row matches, the current cell is left as it was.
        For lLinha As Integer = 0 To lGrade.BindingContext(lGrade.DataSource, lGrade.DataMember).Count - 1
            ' Val reads the leading number of the cell's text. For example, a date such as
            ' "15/03/2026" gives 15, which is how a grid keyed by dates can be matched by day.
            If Val(lGrade(lLinha, 0)) = pCodigo Then lGrade.CurrentCell = New DataGridCell(lLinha, 0)
        Next
        CliqueDuplo(lGrade)
        Application.DoEvents()
    End Sub

    Private Shared Sub Conta(ByVal pEmpresa As Short, ByVal pCodigo As String, ByVal pNome As String)
        ' The group code is the first five characters of the account code: "112030001" gives
        ' "11203".
        Call New CadastroDLL.cPlanoConta With {.Empresa = pEmpresa, .Codigo = pCodigo, .Nome = pNome, .CodigoGrupo = Left(pCodigo, 5), .TipoConta = "A"}.Incluir()
    End Sub

    <Fact>
    Public Sub PlanoDeContasIncluiAProximaContaDoGrupo()
        ' Account 0001 of group 11203 already exists, so the group's next free account should be
        ' 0002.
        Conta(601, "112030001", "CARTOES")
        Dim lTela As cadastro_plano_conta = Abre(Of cadastro_plano_conta)(601)
        ' The answer is set before cmd_novo so it is already in place for whatever the click and
        ' the later steps ask.
        Telas.Resposta = DialogResult.No
        Telas.Clica(lTela, "cmd_novo")
        ' A group followed by 0000 asks for the group's next account.
        Preenche(lTela, "txtCodigo", "112030000")
        ' The screen shows the code grouped as 1.1.2.03.0002. The stored key read back below is
        ' the plain "112030002".
        Assert.Equal("1.1.2.03.0002", Telas.Controle(lTela, "txtCodigo").Text)
        Preenche(lTela, "txtNome", "CHEQUES")
        Telas.Clica(lTela, "cmd_ok")
        Dim lConta As New CadastroDLL.cPlanoConta
        Assert.True(lConta.LocalizarCodigo(601S, "112030002"))
        ' The group comes out as 11203, the first five digits of the stored code.
        Assert.Equal("CHEQUES|A|11203", lConta.Nome & "|" & lConta.TipoConta & "|" & lConta.CodigoGrupo)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LancamentoFinanceiroGravaContasProgramaEHistorico()
        Conta(602, "111010001", "CAIXA GERAL")
        Conta(602, "111020001", "BANCO CONTA MOVIMENTO")
        Call New CadastroDLL.cPrograma With {.Codigo = 602, .NomeparaMenu = "MOVIMENTO BANCARIO 602", .NomenoDisco = "MovimentoBancario602", .Tipo = "MO"}.Incluir()
        Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 602, .Nome = "DEPOSITO 602"}.Incluir()
        ' Accounts, program and standard history exist before the screen opens, so the codes typed
        ' below refer to saved records.
        Dim lTela As CadastroLancamentoFinanceiro = Abre(Of CadastroLancamentoFinanceiro)(602)
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtCodigo", "602")
        Preenche(lTela, "txtNome", "DEPOSITO NO BANCO")
        Preenche(lTela, "txtContaDebito", "111020001")
        Preenche(lTela, "txtContaCredito", "111010001")
        ' The program is chosen by its menu name; what is stored is its code, 602.
        Preenche(lTela, "cboPrograma", "MOVIMENTO BANCARIO 602")
        ' Ticking chbDocumento is expected to come back as InformaNumeroDocumento = True.
        CType(Telas.Controle(lTela, "chbDocumento"), CheckBox).Checked = True
        Preenche(lTela, "txtHistoricoPadrao", "602")
        Telas.Clica(lTela, "btnOk")
        Dim lLancamento As New CadastroDLL.cLancamentoFinanceiro
        Assert.True(lLancamento.LocalizarCodigo(602S))
        Assert.Equal("DEPOSITO NO BANCO|111020001|111010001|602|True|602", String.Join("|", lLancamento.Nome, lLancamento.ContaDebito, lLancamento.ContaCredito,
                                                                                    lLancamento.CodigoPrograma, lLancamento.InformaNumeroDocumento, lLancamento.HistoricoPadrao))
        ' No message may be raised during the whole entry; any validation message fails the test.
        Assert.Empty(Telas.Mensagens)
        lTela.Close()
    End Sub

    ''' <summary>BaseCadastro reaches its table object late bound: add, change and delete.</summary>
    <Fact>
    Public Sub HistoricoPadraoIncluiAlteraEExclui()
        Dim lTela As CadastroHistoricoPadrao = Abre(Of CadastroHistoricoPadrao)(1)
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtCodigo", "603")
        Preenche(lTela, "txtNome", "TARIFA 603")
        ' After the first OK the same screen is driven into change mode, so add and change run on
        ' one instance.
        Telas.Clica(lTela, "btnOk")
        Telas.Clica(lTela, "btnAlterar")
        Preenche(lTela, "txtNome", "TARIFA BANCARIA 603")
        Telas.Clica(lTela, "btnOk")
        Dim lHistorico As New CadastroDLL.cHistoricoPadrao
        Assert.True(lHistorico.LocalizarCodigo(603S))
        Assert.Equal("TARIFA BANCARIA 603", lHistorico.Nome)
        ' The same lHistorico object is queried again. It now finds nothing because the delete
        ' removed code 603.
        Telas.Clica(lTela, "btnExcluir")
        Assert.False(lHistorico.LocalizarCodigo(603S))
        lTela.Close()
    End Sub

    ''' <summary>A company's first history gets code 1; deleting it leaves the company without
    ''' histories (other tests walk the whole table in key order).</summary>
    <Fact>
    Public Sub HistoricoDaEmpresaIncluidoEExcluido()
        Dim lTela As cadastro_historico = Abre(Of cadastro_historico)(604)
        Telas.Clica(lTela, "cmd_novo")
        ' Company 604 has no histories yet, so Novo proposes code 1.
        Assert.Equal("1", Telas.Controle(lTela, "txt_codigo").Text)
        Preenche(lTela, "txt_natureza", "D")
        Preenche(lTela, "txt_nome", "TARIFA")
        Telas.Clica(lTela, "cmd_ok")
        Dim lHistorico As New CadastroDLL.cHistorico
        Assert.True(lHistorico.LocalizarCodigo(604S, 1S))
        Assert.Equal("D|TARIFA", lHistorico.Natureza & "|" & lHistorico.Nome)
        Telas.Clica(lTela, "cmd_excluir")
        ' LocalizarUltimo returning False means company 604 is left with no history at all. Other
        ' tests walking the table rely on that.
        Assert.False(lHistorico.LocalizarUltimo(604S))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub PortadorBancarioGravaContaEBanco()
        Call New CadastroDLL.cBanco With {.Codigo = 605, .Nome = "BANCO 605"}.Incluir()
        Conta(605, "111020005", "BANCO 605 CONTA MOVIMENTO")
        Dim lTela As CadastroPortadorFinanceiro = Abre(Of CadastroPortadorFinanceiro)(605)
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtCodigo", "605")
        Preenche(lTela, "txtNome", "BANCO DO POSTO")
        ' Selecting the first company entry is expected to be stored as Empresa 0, the second
        ' field of the joined result.
        CType(Telas.Controle(lTela, "cboEmpresa"), ComboBox).SelectedIndex = 0
        Preenche(lTela, "txtContaContabil", "111020005")
        CType(Telas.Controle(lTela, "chkbInstituicaoFinanceira"), CheckBox).Checked = True
        ' Preenche is used here for its focus and leave steps on the checkbox; the text it writes
        ' is only the caption.
        Preenche(lTela, "chkbInstituicaoFinanceira", "Instituição Financeira")
        Preenche(lTela, "txtContaBancaria", "9876-5")
        ' The bank is chosen by name; the stored CodigoBanco is 605.
        Preenche(lTela, "cboBanco", "BANCO 605")
        Preenche(lTela, "txtCodigoAgencia", "0002")
        Preenche(lTela, "txtNomeAgencia", "CENTRO")
        Preenche(lTela, "txtCodigoCedente", "55")
        Telas.Clica(lTela, "btnOk")
        Dim lPortador As New CadastroDLL.cPortadorFinanceiro
        Assert.True(lPortador.LocalizarCodigo(605S))
        Assert.Equal("BANCO DO POSTO|0|111020005|True|605|9876-5|0002|CENTRO|55",
                     String.Join("|", lPortador.Nome, lPortador.Empresa, lPortador.NumeroContaContabil, lPortador.InstituicaoFinanceira, lPortador.CodigoBanco,
                                 lPortador.NumeroContaBancaria, lPortador.CodigoAgencia, lPortador.NomeAgencia, lPortador.CodigoCedente))
        lTela.Close()
    End Sub

    ''' <summary>The small registrations of a code and a name.</summary>
    Private Shared Sub IncluiCodigoENome(Of T As Form)(ByVal pTabela As String, ByVal pCodigo As Short)
        ' Company 1 is used for every one of these tables; only the code and name are typed.
        Dim lTela As T = Abre(Of T)(1)
        Telas.Clica(lTela, "cmd_novo")
        Preenche(lTela, "txt_codigo", CStr(pCodigo))
        Preenche(lTela, "txt_nome", "NOME " & pCodigo)
        Telas.Clica(lTela, "cmd_ok")
        ' The name is read straight from the table. Rows(0) throws if the insert did not happen,
        ' which fails the test.
        Assert.Equal("NOME " & pCodigo, Ambiente.Consulta("SELECT Nome FROM " & pTabela & " WHERE Codigo = " & pCodigo).Rows(0)(0))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BancoIncluido()
        ' Each table gets code 606. These are separate tables, so the codes do not clash.
        IncluiCodigoENome(Of cadastro_banco)("Bancos", 606)
    End Sub

    <Fact>
    Public Sub LocalDeCobrancaIncluido()
        IncluiCodigoENome(Of cadastro_local_cobranca)("Local_Cobrancas", 606)
    End Sub

    <Fact>
    Public Sub TipoDeDocumentoIncluido()
        IncluiCodigoENome(Of cadastro_tipo_documento)("Tipo_Documentos", 606)
    End Sub

    ''' <summary>The bank chosen when the account was added is shown again, so a change keeps it.</summary>
    <Fact>
    Public Sub ContaBancariaIncluidaEAlteradaMantemOBanco()
        Call New CadastroDLL.cBanco With {.Codigo = 607, .Nome = "BANCO 607"}.Incluir()
        Dim lTela As cadastro_conta_bancaria = Abre(Of cadastro_conta_bancaria)(607)
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtCodigo", "12345-6")
        Preenche(lTela, "txtNome", "CONTA MOVIMENTO")
        ' The bank chosen by name is expected to come back as code 607 on the account's Banco
        ' field.
        Preenche(lTela, "cboBanco", "BANCO 607")
        Preenche(lTela, "txtAgencia", "0001")
        Telas.Clica(lTela, "btnOk")
        ' Change mode must show the bank again; otherwise the second OK would save without it, and
        ' the Banco assertion would fail.
        Telas.Clica(lTela, "btnAlterar")
        Preenche(lTela, "txtNome", "CONTA CORRENTE")
        Telas.Clica(lTela, "btnOk")
        Assert.Empty(Telas.Mensagens)
        Dim lConta As New CadastroDLL.cContaBancaria
        Assert.True(lConta.LocalizarCodigo(607S, "12345-6"))
        Assert.Equal("CONTA CORRENTE|607|0001", lConta.Nome & "|" & lConta.Banco & "|" & lConta.Agencia)
        lTela.Close()
    End Sub

    ''' <summary>The cash register's request: the entry kind gives accounts and history, and the
    ''' screen closes once the movement is recorded.</summary>
    <Fact>
    Public Sub MovimentoFinanceiroDiversoRegistraOPedidoDoCaixa()
        ' The entry kind brings the debit and credit accounts and standard history 608. The screen
        ' is expected to copy these onto the movement.
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 608, .Nome = "DESPESA 608", .ContaDebito = "411010008", .ContaCredito = "111010008",
                                                         .InformaNumeroDocumento = True, .HistoricoPadrao = 608}.Incluir()
        ' The holder comes from this global and the rest of the request from gString. Both must be
        ' set before Abre, since the screen reads them while opening.
        gPortadorFinanceiro = 608
        ' The request's fields are separated by "|@|". The screen is expected to show the date
        ' 10/03/2026 and the name of entry kind 608 from it.
        gString = "Financeiro|@|Incluir|@|10/03/2026|@|1|@|2|@|1|@|1|@|608|@|608|@|"
        Dim lTela As MovimentoFinanceiroDiverso = Abre(Of MovimentoFinanceiroDiverso)(608)
        Assert.Equal("10/03/2026|DESPESA 608", Telas.Controle(lTela, "lblData").Text & "|" & Telas.Controle(lTela, "lblNomeLancPadrao").Text)
        Preenche(lTela, "txtValor", "150,25", "txtDocumento")
        ' Going on to btnOk follows the screen's Enter path from the document field.
        Preenche(lTela, "txtDocumento", "NF 77", "btnOk")
        Telas.Clica(lTela, "btnOk")
        ' The screen closes itself after recording, so nothing further is done with lTela.
        Assert.True(lTela.IsDisposed)
        Dim lMovimento As New CadastroDLL.cMovimentoFinanceiro
        Assert.True(lMovimento.LocalizarCodigo(608S, #3/10/2026#, 1))
        ' Valor joins as "150,25" in the current culture's number format, the same decimal comma
        ' typed into txtValor.
        Assert.Equal("150,25|NF 77|411010008|111010008|608|608|608|OUT.MOV.FIN.|@|",
                     String.Join("|", lMovimento.Valor, lMovimento.NumeroDocumento, lMovimento.NumeroContaDebito, lMovimento.NumeroContaCredito,
                                 lMovimento.CodigoHistorico, lMovimento.CodigoPortador, lMovimento.CodigoLancamentoFinanceiro, lMovimento.DadosInterno))
    End Sub

    Private Shared Sub PortadorBancario(ByVal pCodigo As Short, ByVal pEmpresa As Short)
        ' Every holder made here is marked as a financial institution with ledger account
        ' 111020009.
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = pCodigo, .Nome = "BANCO " & pCodigo, .Empresa = pEmpresa, .NumeroContaContabil = "111020009", .InstituicaoFinanceira = True}.Incluir()
    End Sub

    ''' <summary>A bank movement posts its financial movement through entry kind 1, and deleting
    ''' it takes that one too.</summary>
    <Fact>
    Public Sub MovimentoBancarioRegistraEExcluiComOFinanceiro()
        PortadorBancario(609, 609)
        Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 609, .Nome = "DEPOSITO 609"}.Incluir()
        ' Entry kind 1 is inserted only when missing, so the test runs whether or not it already
        ' exists.
        If Not New CadastroDLL.cLancamentoFinanceiro().LocalizarCodigo(1S) Then Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 1, .Nome = "BANCARIO"}.Incluir()
        Dim lTela As MovimentoBancario = Abre(Of MovimentoBancario)(609)
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "cboPortador", "BANCO 609")
        ' The date is typed as bare digits: "10032026" is read as 10 March 2026, the date looked
        ' up below.
        Preenche(lTela, "txtData", "10032026")
        Preenche(lTela, "txtValor", "1000")
        Preenche(lTela, "txtDocumento", "DEP 1")
        Preenche(lTela, "cboHistoricoPadrao", "DEPOSITO 609")
        Preenche(lTela, "cboOperacao", "C")
        Telas.Clica(lTela, "btnOk")
        Dim lBancario As New CadastroDLL.cMovimentoBancario
        Assert.True(lBancario.LocalizarRegistro(609S, 609S, #3/10/2026#, 1))
        Assert.Equal("1000|C|DEP 1|609", String.Join("|", lBancario.Valor, lBancario.DebitoouCredito, lBancario.NumeroDocumento, lBancario.CodigoHistorico))
        Dim lFinanceiro As New CadastroDLL.cMovimentoFinanceiro
        ' The bank movement carries the number of the financial movement it posted, which is how
        ' the two records are linked.
        Assert.True(lFinanceiro.LocalizarCodigo(609S, #3/10/2026#, lBancario.NumeroMovimentoFinanceiro))
        ' The financial movement's internal data names entry kind 1 ("BANCARIO"), holder 609, the
        ' date and 1.
        Assert.Equal("BANCARIO|@|609|@|10/03/2026|@|1|@|", lFinanceiro.DadosInterno)
        Telas.Clica(lTela, "btnExcluir")
        Assert.False(lBancario.LocalizarRegistro(609S, 609S, #3/10/2026#, 1))
        ' NumeroMovimento comes from the earlier successful lookup, so this checks the same record
        ' is gone.
        Assert.False(lFinanceiro.LocalizarCodigo(609S, #3/10/2026#, lFinanceiro.NumeroMovimento))
        ' Messages starting with "Exclusão" are allowed, since deleting may ask or report. Any
        ' other message fails the test.
        Assert.Empty(Telas.Mensagens.Where(Function(m) Not m.StartsWith("Exclusão")))
        lTela.Close()
    End Sub

    ''' <summary>From the cash register the holder and history come preset (2 and 6), and the
    ''' screen closes once the movement is recorded.</summary>
    <Fact>
    Public Sub MovimentoBancarioRegistraOPedidoDoCaixa()
        ' Holder 2 and history 6 are created only if absent, because the preset expects exactly
        ' those codes.
        If Not New CadastroDLL.cPortadorFinanceiro().LocalizarCodigo(2S) Then PortadorBancario(2, 0)
        If Not New CadastroDLL.cHistoricoPadrao().LocalizarCodigo(6S) Then Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 6, .Nome = "DEPOSITO"}.Incluir()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 610, .Nome = "DEPOSITO DO CAIXA", .ContaDebito = "111020009", .ContaCredito = "111010009"}.Incluir()
        ' Others listed first, so the preset is what chooses.
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = 610, .Nome = "AAA BANCO", .Empresa = 610, .InstituicaoFinanceira = True}.Incluir()
        Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 610, .Nome = "AAA HISTORICO"}.Incluir()
        ' Unlike the request at 207, there is no second 610 field. Holder and history are expected
        ' to come from the presets, not from the request.
        gString = "Financeiro|@|Incluir|@|11/03/2026|@|1|@|2|@|1|@|1|@|610|@|"
        Dim lTela As MovimentoBancario = Abre(Of MovimentoBancario)(610)
        Preenche(lTela, "txtValor", "80", "txtDocumento")
        Telas.Clica(lTela, "btnOk")
        Assert.True(lTela.IsDisposed)
        Dim lBancario As New CadastroDLL.cMovimentoBancario
        ' LocalizarUltimo finds the last movement of company 610 for holder 2, the preset holder.
        Assert.True(lBancario.LocalizarUltimo(610S, 2S))
        ' History 6 in the result, rather than the AAA one listed first, shows the preset was
        ' used.
        Assert.Equal("11/03/2026|80|C|6", String.Join("|", Format(lBancario.Data, "dd/MM/yyyy"), lBancario.Valor, lBancario.DebitoouCredito, lBancario.CodigoHistorico))
    End Sub

    <Fact>
    Public Sub ConsultaDeMovimentoBancarioDevolveOMovimentoEscolhido()
        ' The movement is inserted directly, so only the search screen and its hand-back are
        ' tested.
        Call New CadastroDLL.cMovimentoBancario With {.Empresa = 612, .CodigoPortador = 612, .Data = #3/10/2026#, .Valor = 50, .DebitoouCredito = "D"}.Incluir()
        Dim lTela As ConMovimentoBancario = Abre(Of ConMovimentoBancario)(612)
        Telas.Controle(lTela, "cboCampo").Text = "[Codigo do Portador]"
        Telas.Controle(lTela, "cboOperador").Text = "Igual"
        Telas.Digita(lTela, "txtCondicao", "612")
        ' btnOk runs the search with the field, operator and condition set above, filling
        ' dtgDados.
        Telas.Clica(lTela, "btnOk")
        EscolheNaGrade(lTela, "dtgDados", 612)
        ' The chosen row comes back in gString as holder, date and 1, joined by "|@|", and the
        ' search screen closes.
        Assert.Equal("612|@|10/03/2026|@|1|@|", gString)
        Assert.True(lTela.IsDisposed)
    End Sub

    <Fact>
    Public Sub InformaLancamentoFinanceiroDevolveOEscolhido()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 613, .Nome = "LANCAMENTO 613"}.Incluir()
        Dim lTela As InformaLancamentoFinanceiro = Abre(Of InformaLancamentoFinanceiro)(613)
        EscolheNaGrade(lTela, "dgDados", 613)
        ' Each choice dialog hands its pick back through a Short global: gCodigoFinanceiro here.
        Assert.Equal(613S, gCodigoFinanceiro)
        Assert.True(lTela.IsDisposed)
    End Sub

    <Fact>
    Public Sub InformaLancamentoPadraoDevolveOEscolhido()
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = 614, .Codigo = 614, .Nome = "PADRAO 614"}.Incluir()
        Dim lTela As InformaLancamentoPadrao = Abre(Of InformaLancamentoPadrao)(614)
        EscolheNaGrade(lTela, "dgDados", 614)
        Assert.Equal(614S, gCodigoPadrao)
        Assert.True(lTela.IsDisposed)
    End Sub

    <Fact>
    Public Sub InformaPortadorFinanceiroDevolveOEscolhido()
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = 615, .Nome = "PORTADOR 615", .Empresa = 615}.Incluir()
        Dim lTela As InformaPortadorFinanceiro = Abre(Of InformaPortadorFinanceiro)(615)
        EscolheNaGrade(lTela, "dgDados", 615)
        Assert.Equal(615S, gPortadorFinanceiro)
        Assert.True(lTela.IsDisposed)
    End Sub


    ''' <summary>The finance desk: the holder and the cash shift are chosen as it opens, and
    ''' Novo records a movement of the chosen kind through that kind's program, then lists it.</summary>
    <Fact>
    Public Sub MovimentoFinanceiroRegistraPeloLancamentoEscolhido()
        Call New CadastroDLL.cFuncionario With {.Empresa = 616, .Codigo = 1, .Nome = "CAIXA 616", .Situacao = "A"}.Incluir()
        If Not New CadastroDLL.cTipoMovimentoCaixa().LocalizarCodigo(4S) Then Call New CadastroDLL.cTipoMovimentoCaixa With {.Codigo = 4, .Nome = "FINANCEIRO"}.Incluir()
        ' Today's shift for company 616 is opened with employee 1 and cash movement type 4, so the
        ' desk has a shift to choose when it opens.
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 616, .DataAbertura = Today, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 1, .TipoMovimento = 4}.Incluir()
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = 616, .Nome = "CAIXA GERAL 616", .Empresa = 616, .NumeroContaContabil = "111010016"}.Incluir()
        Call New CadastroDLL.cPrograma With {.Codigo = 616, .NomeparaMenu = "OUTROS MOVIMENTOS 616", .NomeInterno = "MovimentoCaixaPistaDiverso", .NomenoDisco = "MovimentoFinanceiroDiverso616", .Tipo = "MO"}.Incluir()
        ' Entry kind 616 points to program 616. Through its internal name, that program leads Novo
        ' to the MovimentoFinanceiroDiverso screen answered below.
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 616, .Nome = "RECEITA 616", .ContaDebito = "111010016", .ContaCredito = "311010016", .CodigoPrograma = 616}.Incluir()
        ' The shift's date as the menu's request names it (a saved search of the shifts could name another).
        gString = "" : gStringChamada = Format(Today, "dd/MM/yyyy") & "|@|"
        ' The dialogs it opens, answered as a person would (a dialog's own timer ticks come back while it is handled).
        Dim lOcupado As Boolean
        Dim lResponde As Func(Of Form, DialogResult) =
            Function(pJanela As Form)
                ' While one dialog is being handled, re-entrant calls do nothing and return None,
                ' so a dialog is never answered twice at once.
                If lOcupado Then Return DialogResult.None
                lOcupado = True
                Select Case pJanela.Name
                    ' The shift grid is matched by day: Val of today's date text yields today's
                    ' day number.
                    Case "ConsultaAberturaCaixa" : EscolheNaGrade(pJanela, "dtgDados", Today.Day)
                    ' Value 150 goes in and OK is pressed. The Assert later expects the debit and
                    ' credit accounts of entry kind 616 on the saved movement.
                    Case "MovimentoFinanceiroDiverso" : Preenche(pJanela, "txtValor", "150", "btnOk") : Telas.Clica(pJanela, "btnOk")
                    ' Every other dialog, the holder and the entry-kind choices, is answered with
                    ' code 616.
                    Case Else : EscolheNaGrade(pJanela, "dgDados", 616)
                End Select
                lOcupado = False
                ' None is returned in every case; each dialog is closed by the choice or button
                ' press itself.
                Return DialogResult.None
            End Function
        Dim lTela As MovimentoFinanceiro = Abre(Of MovimentoFinanceiro)(616, lResponde)
        ' Opening has already run the dialogs: holder 616's name and the chosen shift's date must
        ' be on the labels.
        Assert.Equal("CAIXA GERAL 616|" & Format(Today, "dd/MM/yyyy"), Telas.Controle(lTela, "lblPortador").Text & "|" & Telas.Controle(lTela, "lblDataAbertura").Text)
        Telas.Clica(lTela, "btnNovo")
        Dim lMovimento As New CadastroDLL.cMovimentoFinanceiro
        Assert.True(lMovimento.LocalizarUltimo(616S, Today))
        Assert.Equal("150|111010016|311010016|616|616", String.Join("|", lMovimento.Valor, lMovimento.NumeroContaDebito, lMovimento.NumeroContaCredito,
                                                                     lMovimento.CodigoPortador, lMovimento.CodigoLancamentoFinanceiro))
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dgDados"), DataGrid)
        ' Row 0, column 1 of the desk's grid holds the entry kind's name. The incoming total label
        ' shows 150 as "150,00".
        Assert.Equal("RECEITA 616|150,00", lGrade(0, 1).ToString & "|" & Telas.Controle(lTela, "lblEntrada").Text)
        lTela.Close()
    End Sub

    ''' <summary>Changing the holder's employee saves it on the shift's opening (island 1).</summary>
    <Fact>
    Public Sub MovimentoFinanceiroGravaOFuncionarioTrocado()
        Call New CadastroDLL.cFuncionario With {.Empresa = 617, .Codigo = 1, .Nome = "CAIXA 617", .Situacao = "A"}.Incluir()
        Call New CadastroDLL.cFuncionario With {.Empresa = 617, .Codigo = 2, .Nome = "OUTRO 617", .Situacao = "A"}.Incluir()
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 617, .DataAbertura = Today, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 1, .TipoMovimento = 4}.Incluir()
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = 617, .Nome = "CAIXA GERAL 617", .Empresa = 617}.Incluir()
        ' The start prepares the grids for Mono (the focus goes to the empty grid); the shift as
        ' ConsultaAberturaCaixa hands it back, the holder dialog closed.
        MenuPersonalizado.PreparaGrades()
        ' gString stands in the shape ConsultaAberturaCaixa hands back: today's date and the shift
        ' fields joined by "|@|".
        gString = Format(Today, "dd/MM/yyyy") & "|@|1|@|4|@|1|@|1|@|NF|@|"
        Dim lTela As MovimentoFinanceiro = Abre(Of MovimentoFinanceiro)(617)
        ' SelectedValue is given as a Short, the type the combo's values are compared with.
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedValue = 2S
        Telas.Foca(lTela, "cboFuncionario")
        ' Moving focus from the combo to btnSair makes the combo lose focus, which is when the
        ' change is expected to be saved.
        Telas.Foca(lTela, "btnSair")
        ' The opening row of company 617 must now hold employee 2.
        Assert.Equal(2, CInt(Ambiente.Consulta("SELECT [Codigo do Funcionario] FROM AberturaCaixa WHERE Empresa = 617").Rows(0)(0)))
        lTela.Close()
    End Sub

    ''' <summary>An afternoon shift's opening and closing hours read on the 24-hour clock.</summary>
    <Fact>
    Public Sub MovimentoFinanceiroMostraAsHorasDaTarde()
        Call New CadastroDLL.cAberturaCaixa With {.Empresa = 618, .DataAbertura = Today, .HoraAbertura = #6:40:43 PM#, .DataFechamento = Today,
                                                 .HoraFechamento = #11:05:00 PM#, .TipoCaixa = "NF", .Periodo = 1, .NumeroIlha = 1, .CodigoFuncionario = 1, .TipoMovimento = 4}.Incluir()
        Call New CadastroDLL.cPortadorFinanceiro With {.Codigo = 618, .Nome = "CAIXA GERAL 618", .Empresa = 618}.Incluir()
        gString = Format(Today, "dd/MM/yyyy") & "|@|1|@|4|@|1|@|1|@|NF|@|"
        Dim lTela As MovimentoFinanceiro = Abre(Of MovimentoFinanceiro)(618)
        ' 6:40:43 PM and 11:05 PM must read 18:40:43 and 23:05:00.
        Assert.Equal("18:40:43|23:05:00", Telas.Controle(lTela, "lblHoraAbertura").Text & "|" & Telas.Controle(lTela, "lblHoraFechamento").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CalendarioDevolveODiaEscolhido()
        sgp_variaveis_globais.gString = ""
        ' Telas.Abre is enough here because the calendar opens no dialogs that need answering.
        Dim lTela As bradeza_calendario = Telas.Abre(Of bradeza_calendario)()
        ' Buttons 1 through 42 are searched for the one reading "20". First throws if none does,
        ' which fails the test.
        Dim lDia As Button = Enumerable.Range(1, 42).Select(Function(i) lTela.cmd_dia(CShort(i))).First(Function(b) b.Text = "20")
        lDia.PerformClick()
        ' The chosen day comes back as a dd/MM/yyyy date in the current month and year, followed
        ' by "|@|".
        Assert.Equal(New Date(Today.Year, Today.Month, 20).ToString("dd/MM/yyyy") & "|@|", sgp_variaveis_globais.gString)
        lTela.Close()
    End Sub

    ''' <summary>A letter typed in the history's code is refused; the digits go in.</summary>
    <Fact>
    Public Sub HistoricoRecusaLetraNoCodigo()
        Dim lTela As cadastro_historico = Abre(Of cadastro_historico)(621)
        Telas.Clica(lTela, "cmd_novo")
        Dim lCampo As Control = Telas.Controle(lTela, "txt_codigo")
        lCampo.Focus()
        lCampo.Text = ""
        For Each lTecla As Char In "1a2"
            ' Message &H102 is the Win32 character message, with the character code in wParam.
            ' WndProc is protected, so it is reached by reflection; Invoke calls the text box's
            ' own override, so each character arrives as if typed.
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lCampo, New Object() {Message.Create(lCampo.Handle, &H102, New IntPtr(AscW(lTecla)), IntPtr.Zero)})
        Next
        ' "1a2" yields "12": the letter is refused while the digits go in.
        Assert.Equal("12", lCampo.Text)
        lTela.Close()
    End Sub

    ''' <summary>In a change, passing through the account's own code untouched finds no duplicate,
    ''' and the short code stays.</summary>
    <Fact>
    Public Sub PlanoDeContasAlteradoPassandoPeloProprioCodigo()
        Call New CadastroDLL.cPlanoConta With {.Empresa = 622, .Codigo = "112030001", .Nome = "CARTOES", .CodigoGrupo = "11203", .TipoConta = "A", .ContaReduzida = 7}.Incluir()
        Dim lTela As cadastro_plano_conta = Abre(Of cadastro_plano_conta)(622)
        Telas.Resposta = DialogResult.No
        Telas.Clica(lTela, "cmd_alterar")
        ' The unchanged code is retyped and focus goes on to txtNome, so the code's duplicate
        ' check runs against the account's own record.
        Preenche(lTela, "txtCodigo", "112030001", "txtNome")
        Preenche(lTela, "txtNome", "CARTOES DE CREDITO")
        Telas.Clica(lTela, "cmd_ok")
        Assert.DoesNotContain(Telas.Mensagens, Function(m) m.StartsWith("Duplicidade"))
        Dim lConta As New CadastroDLL.cPlanoConta
        Assert.True(lConta.LocalizarCodigo(622S, "112030001"))
        ' ContaReduzida 7, set only at insert, must survive the change.
        Assert.Equal("CARTOES DE CREDITO|7", lConta.Nome & "|" & lConta.ContaReduzida)
        lTela.Close()
    End Sub

    ''' <summary>A user of another level, who does not choose the program, adds an entry with the program of
    ''' the one shown.</summary>
    <Fact>
    Public Sub LancamentoFinanceiroNovoDeOutroNivelGuardaOProgramaMostrado()
        Conta(619, "111010001", "CAIXA GERAL")
        Call New CadastroDLL.cPrograma With {.Codigo = 619, .NomeparaMenu = "MOVIMENTO BANCARIO 619", .NomenoDisco = "MovimentoBancario619", .Tipo = "MO"}.Incluir()
        Call New CadastroDLL.cHistoricoPadrao With {.Codigo = 619, .Nome = "SAQUE 619"}.Incluir()
        Call New CadastroDLL.cLancamentoFinanceiro With {.Codigo = 619, .Nome = "SAQUE NO BANCO", .ContaDebito = "111010001", .CodigoPrograma = 619, .HistoricoPadrao = 619}.Incluir()
        ' The start prepares the lists for Mono (Novo's emptied list drops its item).
        MenuPersonalizado.PreparaGrades()
        Dim lTela As CadastroLancamentoFinanceiro = Abre(Of CadastroLancamentoFinanceiro)(619)
        ' The level changes after Abre, which sets it to 1. The screen opens at level 1 and then
        ' acts as a level-2 user.
        gNivelAcesso = 2
        gString = "619|@|"
        ' gString "619|@|" is the hand-back the search reads, so entry 619 and its program 619 are
        ' shown before Novo.
        Telas.Clica(lTela, "btnPesquisar")
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtCodigo", "620")
        Preenche(lTela, "txtNome", "SAQUE NO CAIXA")
        Preenche(lTela, "txtContaDebito", "111010001")
        Preenche(lTela, "txtHistoricoPadrao", "619")
        Telas.Clica(lTela, "btnOk")
        ' The level goes back to 1 before the asserts, so a failure below does not leave it at 2.
        gNivelAcesso = 1
        Dim lLancamento As New CadastroDLL.cLancamentoFinanceiro
        ' On failure the screen's messages, joined by line feeds, are shown as the reason.
        Assert.True(lLancamento.LocalizarCodigo(620S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(619S, lLancamento.CodigoPrograma)
        lTela.Close()
    End Sub

    ''' <summary>The history grid lists the company's own histories, not another company's
    ''' (which are deleted again: other tests walk the whole table in key order).</summary>
    <Fact>
    Public Sub HistoricoListaNaGradeSoOsDaEmpresa()
        Call New CadastroDLL.cHistorico With {.Empresa = 623, .Codigo = 1, .Natureza = "C", .Nome = "VENDA 623"}.Incluir()
        Call New CadastroDLL.cHistorico With {.Empresa = 624, .Codigo = 2, .Natureza = "D", .Nome = "COMPRA 624"}.Incluir()
        Dim lTela As cadastro_historico = Abre(Of cadastro_historico)(623)
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dgDados"), DataGrid)
        ' The first column of every grid row is joined with spaces. Company 623's own history
        ' alone gives "1".
        Dim lCodigos As String = String.Join(" ", Enumerable.Range(0, lGrade.BindingContext(lGrade.DataSource, lGrade.DataMember).Count).Select(Function(l) lGrade(l, 0)))
        ' The screen is closed before the rows it listed are deleted.
        lTela.Close()
        ' And, not AndAlso, makes both deletes run even if the first returns False. Cleanup
        ' happens before the listing assertion that may fail.
        Assert.True(New CadastroDLL.cHistorico().Excluir(623S, 1) And New CadastroDLL.cHistorico().Excluir(624S, 2))
        Assert.Equal("1", lCodigos)
    End Sub

End Class
