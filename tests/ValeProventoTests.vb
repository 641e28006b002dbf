''' <summary>Fuel vouchers received and their reversal, the calculation base of payroll items, a
''' measurement typed with a dot and Sair of the shortage settlement: each through its screen.</summary>
Public Class ValeProventoTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so Ambiente.Prepara runs before each one.
    ''' gString is emptied so a value left by an earlier test cannot satisfy the check in
    ''' TotalDigitadoComPontoCalculaOsLitros.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
        sgp_variaveis_globais.gString = ""
    End Sub

    ''' <summary>The focus goes into the control and on to the next, as Tab takes it (its Leave handler runs).</summary>
    Private Shared Sub Sai(ByVal pControle As Control)
        ' Focusing first makes SelectNextControl start from this control. Moving forward over tab
        ' stops, including nested controls and wrapping, raises the control's Leave and Validating
        ' handlers. DoEvents then lets the queued focus messages run before the test goes on.
        pControle.Focus()
        pControle.FindForm().SelectNextControl(pControle, True, True, True, True)
        Application.DoEvents()
    End Sub

    ''' <summary>Keys typed into the box, each as the message loop delivers a character (WM_CHAR).</summary>
    Private Shared Sub Tecla(ByVal pControle As Control, ByVal pTexto As String)
        For Each lLetra As Char In pTexto
            ' The character code goes in wParam and lParam stays zero. AscW gives the UTF-16 code
            ' of each character, so "35.5" arrives as four separate messages.
            Dim lMensagem As Message = Message.Create(pControle.Handle, &H102, New IntPtr(AscW(lLetra)), IntPtr.Zero)
            ' WndProc is protected, so it is reached through reflection on Control. Invoke
            ' dispatches to the most derived override, so the box's own KeyPress handling runs as
            ' if the key were typed.
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pControle, {lMensagem})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Company 211 receives vouchers in 4 periods on 2 islands; voucher 219 of 60,00 issued on 10/03/2032.</summary>
    Private Shared Sub Vales()
        ' Company 211's rows are removed from all three tables so each test starts with no
        ' vouchers and no cash entries. The single MovimentoCaixaPista row that the duplicate test
        ' counts depends on this cleanup.
        For Each lTabela As String In {"Movimento_Vale_Abastecimento_Emitido", "Movimento_Vale_Abastecimento_Recebido", "MovimentoCaixaPista"}
            Ambiente.Executa("DELETE FROM " & lTabela & " WHERE Empresa = 211")
        Next
        ' The results of these Incluir calls are discarded, so the setup goes on whatever they
        ' return.
        Call New CadastroDLL.cConfiguracao With {.Empresa = 211, .QuantidadePeriodos = 4, .QuantidadeIlha = 2}.Incluir()
        Call New CadastroDLL.cTipoMovimento With {.Codigo = 1, .Nome = "NORMAL"}.Incluir()
        Call New CadastroDLL.cFuncionario With {.Empresa = 211, .Codigo = 2111, .Nome = "FRENTISTA 2111"}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = 211, .NomeIntegracao = "VALE ABASTECIMENTO-RECEBIDO", .ContaDebito = "211020001", .ContaCredito = "111010001", .HistoricoPadrao = 5}.Incluir()
        ' The voucher is issued on 10/03 in period 1 at island 1. Recebe receives it on 12/03, so
        ' the issued and received records are looked up under different dates.
        Call New CadastroDLL.cMovValeAbastecimentoEmitido With {.Empresa = 211, .Numero = 219, .Data = #3/10/2032#, .Periodo = 1, .TipoMovimento = 1, .Valor = 60D, .CodigoFuncionario = 2111, .NumeroIlha = 1,
                                                           .TipoDocumentoOrigem = 1, .NumeroDocumentoOrigem = "CF", .ValorDocumentoOrigem = 90D, .NominalA = "MOTORISTA", .PlacaOrigem = "XYZ9876"}.Incluir()
    End Sub

    ''' <summary>Novo, the voucher's number typed and left, the receipt's date, period, type and island.</summary>
    Private Shared Sub Recebe(ByVal pTela As movimento_vale_abastecimento_recebido)
        Telas.Clica(pTela, "cmd_novo")
        ' Focus moves from txtNumero to txtDataRecebimento, so the number's Leave handler runs
        ' with "219". DoEvents lets it finish before the date is typed.
        pTela.txtNumero.Focus()
        pTela.txtNumero.Text = "219"
        pTela.txtDataRecebimento.Focus()
        Application.DoEvents()
        pTela.txtDataRecebimento.Text = "12/03/2032"
        ' Period index 0 is the first entry and island index 1 the second. The movement type is
        ' given as the Short 1S, matching code 1 set up in Vales.
        pTela.cboPeriodoRecebimento.SelectedIndex = 0
        pTela.cboTipoMovimento.SelectedValue = 1S
        pTela.cboIlhaRecebimento.SelectedIndex = 1
    End Sub

    Private Shared Function Emitidos() As Integer
        ' After a receipt the test expects 0 here, meaning voucher 219 is no longer among the
        ' issued.
        Return New CadastroDLL.cMovValeAbastecimentoEmitido().LocalizarCodigoExistente(211, 219)
    End Function

    <Fact>
    Public Sub ValeRecebidoDeixaDeSerEmitidoENaoSeRecebeDuasVezes()
        Vales()
        Dim lTela As movimento_vale_abastecimento_recebido = Ativa(Telas.Inicia(Of movimento_vale_abastecimento_recebido)(211))
        Recebe(lTela)
        Telas.Clica(lTela, "cmd_ok")
        ' The failure text joins every message the screen showed, so a failed lookup reports why
        ' the save did not happen.
        Assert.True(New CadastroDLL.cMovValeAbastecimentoRecebido().LocalizarCodigo(211S, 219, #3/12/2032#), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(0, Emitidos())
        ' Received again: refused at the number, no second cash entry.
        Recebe(lTela)
        ' The second OK must be refused with the duplicate message. The row count after it must
        ' stay at the one cash entry the first receipt made.
        Telas.Clica(lTela, "cmd_ok")
        Assert.Contains("Duplicidade de Registro!: Vale abastecimento recebido já lançado!", Telas.Mensagens)
        Assert.Equal(1, Ambiente.Consulta("SELECT * FROM MovimentoCaixaPista WHERE Empresa = 211").Rows.Count)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub RecebimentoExcluidoVoltaOValeAosEmitidos()
        Vales()
        ' Voucher 219 received on 12/03/2032 (no longer among the issued).
        Ambiente.Executa("DELETE FROM Movimento_Vale_Abastecimento_Emitido WHERE Empresa = 211")
        Dim lRecebido As New CadastroDLL.cMovValeAbastecimentoRecebido With {.Empresa = 211, .Numero = 219, .Data = #3/10/2032#, .Periodo = 1, .TipoMovimento = 1, .Valor = 60D, .CodigoFuncionario = 2111,
            .NumeroIlha = 1, .TipoDocumentoOrigem = 1, .NumeroDocumentoOrigem = "CF", .ValorDocumentoOrigem = 90D, .NominalA = "MOTORISTA", .PlacaOrigem = "XYZ9876",
            .DataRecebimento = #3/12/2032#, .PeriodoRecebimento = 1, .TipoMovimentoRecebimento = 1, .NumeroIlhaRecebimento = 2}
        Assert.True(lRecebido.Incluir())
        Dim lTela As movimento_vale_abastecimento_recebido = Ativa(Telas.Inicia(Of movimento_vale_abastecimento_recebido)(211))
        ' The screen opens on the existing receipt, so Excluir acts on voucher 219 without any
        ' typing.
        Assert.Equal("219", lTela.txtNumero.Text)
        Telas.Clica(lTela, "cmd_excluir")
        Assert.False(lRecebido.LocalizarCodigo(211S, 219, #3/12/2032#), String.Join(vbLf, Telas.Mensagens))
        Dim lEmitido As New CadastroDLL.cMovValeAbastecimentoEmitido
        ' Deleting the receipt must restore the issued voucher under its original date 10/03, with
        ' value, employee and plate intact.
        Assert.True(lEmitido.LocalizarCodigo(211S, 219, #3/10/2032#))
        ' "0.00" formats with the current culture. The expected "60,00" therefore needs a comma
        ' decimal separator.
        Assert.Equal("60,00|2111|XYZ9876", String.Join("|", lEmitido.Valor.ToString("0.00"), lEmitido.CodigoFuncionario, lEmitido.PlacaOrigem))
        ' Received anew, the number brings it again.
        Recebe(lTela)
        ' Typing 219 again and leaving the box fills the labels from the restored issued voucher:
        ' date 10/03/2032 and value 60,00.
        Assert.Equal("10/03/2032|60,00", lTela.lblData.Text & "|" & lTela.lblValor.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BaseDeCalculoGravaOsProventosEscolhidosEMostraOsDeNovo()
        ' Only the three test codes are removed, so the other payroll items stay as they are.
        Ambiente.Executa("DELETE FROM Tabela_Provento_Desconto WHERE Codigo IN (2221, 2222, 2223)")
        Call New CadastroDLL.cTabelaProventoDesconto With {.Codigo = 2221, .Nome = "SALARIO BASE 2221", .Valor = 1000, .ProventoouDesconto = "P"}.Incluir()
        Call New CadastroDLL.cTabelaProventoDesconto With {.Codigo = 2222, .Nome = "HORAS EXTRAS 2222", .Percentual = 50, .ProventoouDesconto = "P"}.Incluir()
        ' The start prepares the screens for Mono: the focus leaving the list goes to the empty grid.
        MenuPersonalizado.PreparaGrades()
        Dim lTela As cadastro_tabela_provento_desconto = Telas.Inicia(Of cadastro_tabela_provento_desconto)(1)
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "2223"
        lTela.txt_nome.Text = "INSS 2223"
        lTela.txt_percentual.Text = "8,00"
        ' Each base chosen from the list, SALARIO BASE twice.
        For Each lNome As String In {"SALARIO BASE 2221", "HORAS EXTRAS 2222", "SALARIO BASE 2221"}
            Telas.Clica(lTela, "cmd_mais")
            lTela.cboProventoDesconto.SelectedIndex = lTela.cboProventoDesconto.FindStringExact(lNome)
            Sai(lTela.cboProventoDesconto)
        Next
        Assert.Contains("Atenção!: Já existe este provento.", Telas.Mensagens)
        Telas.Clica(lTela, "cmd_ok")
        Dim lProvento As New CadastroDLL.cTabelaProventoDesconto
        Assert.True(lProvento.LocalizarCodigo(2223S), String.Join(vbLf, Telas.Mensagens))
        ' Each chosen code is stored followed by "@", in the order picked. The repeated 2221
        ' leaves only "2221@2222@".
        Assert.Equal("2221@2222@", lProvento.BaseparaCalculo)
        ' Changed: the record shown again keeps its bases.
        Telas.Clica(lTela, "cmd_alterar")
        lTela.txt_percentual.Text = "9,00"
        Telas.Clica(lTela, "cmd_ok")
        Assert.True(lProvento.LocalizarCodigo(2223S))
        ' After the change to "9,00", Percentual reads back as "9" and the base list is unchanged.
        Assert.Equal("9|2221@2222@", lProvento.Percentual & "|" & lProvento.BaseparaCalculo)
        ' The grid's bound list must hold the two bases again after the save redisplays the
        ' record.
        Assert.Equal(2, lTela.BindingContext(lTela.dgDados.DataSource, lTela.dgDados.DataMember).Count)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub MedicaoDigitadaComPontoGravaODecimal()
        Ambiente.Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = 241")
        ' The four tank boxes each get "35.5" and Enter, typed key by key so the screen's own key
        ' handling runs.
        Dim lTela As Form = Telas.Inicia(Of cadastro_conversao_medicao)(241)
        Telas.Clica(lTela, "cmd_novo")
        For Each lCaixa As String In {"txt_medicao_tanque_10", "txt_medicao_tanque_15", "txt_medicao_tanque_20", "txt_medicao_tanque_30"}
            Telas.Controle(lTela, lCaixa).Focus()
            Tecla(Telas.Controle(lTela, lCaixa), "35.5" & vbCr)
        Next
        Telas.Clica(lTela, "cmd_ok")
        Dim lConversao As New CadastroDLL.cConvMedicaoComb
        ' The result is kept before the cleanup, so the rows go even when the assertion then
        ' fails. The expected "35,5" shows that the typed dot was stored as the decimal separator.
        Dim lAchou As Boolean = lConversao.LocalizarCodigo(241S, 1S)
        ' The search of measurements lists every company's: none is left for the other tests.
        Ambiente.Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = 241")
        Assert.True(lAchou, String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("35,5 35,5 35,5 35,5", String.Join(" ", lConversao.MedicaoTanque10, lConversao.MedicaoTanque15, lConversao.MedicaoTanque20, lConversao.MedicaoTanque30))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub MedidaDeMilOuMaisGravaAMedidaInteira()
        Ambiente.Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = 9700")
        Dim lTela As cadastro_conversao_medicao = Telas.Inicia(Of cadastro_conversao_medicao)(9700)
        Telas.Clica(lTela, "cmd_novo")
        ' Left, 1200 is shown as 1.200.
        lTela.txt_medida.Text = "1200"
        Sai(lTela.txt_medida)
        For Each lCaixa As String In {"txt_medicao_tanque_10", "txt_medicao_tanque_15", "txt_medicao_tanque_20", "txt_medicao_tanque_30"}
            Telas.Digita(lTela, lCaixa, "10,00")
        Next
        Telas.Clica(lTela, "cmd_ok")
        Dim lAchou As Boolean = New CadastroDLL.cConvMedicaoComb().LocalizarCodigo(9700S, 1200S)
        Ambiente.Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = 9700")
        ' The failure text shows what the box held after Leave, next to the screen's messages.
        Assert.True(lAchou, lTela.txt_medida.Text & vbLf & String.Join(vbLf, Telas.Mensagens))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub TotalDigitadoComPontoCalculaOsLitros()
        ' gValor is set before the screen opens. The 5 expected in gString equals 29,5 divided by
        ' 5,9.
        gValor = 5.9D
        Dim lTela As calc_litro = Telas.Inicia(Of calc_litro)(9700)
        lTela.txt_total_venda.Focus()
        ' "29.5" is typed with a dot and must reach gString as 29,5.
        Tecla(lTela.txt_total_venda, "29.5")
        Sai(lTela.txt_total_venda)
        Telas.Clica(lTela, "cmd_ok")
        Assert.Equal("5|@|29,5|@|", gString)
    End Sub

    <Fact>
    Public Sub BaixaFaltaCaixaSemBaixasSaiPeloSair()
        ' Company 242 has no write-offs, so the screen opens empty. Sair must still close it,
        ' which the IsDisposed check confirms.
        Ambiente.Executa("DELETE FROM BaixaFaltaCaixa WHERE Empresa = 242")
        Dim lTela As Form = Ativa(Telas.Inicia(Of MovimentoBaixaFaltaCaixa)(242))
        Telas.Clica(lTela, "btnSair")
        Assert.True(lTela.IsDisposed)
    End Sub

End Class
