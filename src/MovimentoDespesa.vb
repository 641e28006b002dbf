' Keeps cash-expense entries for the current company on a form that browses, adds, edits and
' deletes the rows handled by MovDespesaCaixa, and keeps two linked records in step with each row.
' Saving an entry first posts a ledger movement (a financial movement when the movement type is 4,
' otherwise a cash movement), keeps the number it gets in lNumeroMovimentoCaixa, and then writes
' the expense row and a matching settlement row in BaixaPagar under the same registro number.
' Editing deletes the old movement and settlement and creates them again, keeping the movement's
' original typing date and time. When the shared gString says a cash or financial screen opened
' the form, AjustaCaixaPista locks the header fields to the caller's values and runs New, Alter or
' Delete by itself, and the form closes after the work is done. ValidaCampos must run before any
' write, because it loads the supplier record that the posting code reads.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class MovimentoDespesa
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The code treats each object below as holding one current record. It reads properties right
    ''' after a Localizar call, and it sets properties before Incluir or Alterar. Several methods
    ''' rely on the record that an earlier call left loaded, above all Fornecedor after ValidaConta.
    ''' </summary>
    Private BaixaPagar As New CadastroDLL.cBaixaPagar()
    Private Configuracao As New CadastroDLL.cConfiguracao()
    Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa()
    Private Contas As New CadastroDLL.cContas()
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa()
    Private Fornecedor As New CadastroDLL.cFornecedor()
    Private LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro()
    Private MovimentoCaixaPista As New CadastroDLL.cMovimentoCaixaPista()
    Private MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro()
    Private MovContaPagar As New CadastroDLL.cMovimentoContaPagar()
    Private MovDespesaCaixa As New CadastroDLL.cMovimentoDespesaCaixa()
    Private PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro()
    Private TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa()

    ''' <summary>
    ''' Deactivate sets this flag and the next Activated clears it. So coming back to the form from
    ''' a dialog or another window does not rebuild the screen; only a fresh activation or a change
    ''' of gEmpresa does.
    ''' </summary>
    Private lFlagMovimento As Short
    ''' <summary>
    ''' The company the screen was last built for. Activated compares it with gEmpresa to notice a
    ''' company switch.
    ''' </summary>
    Private lEmpresa As Short
    Private lOpcao As Short '0-Consulta, 1-Inclusão, 2-Alteração
    ''' <summary>
    ''' Movement date of the displayed record. ExcluiMovimentoCaixa uses it with
    ''' lNumeroMovimentoCaixa to find the linked movement, so during an alteration it must still
    ''' hold the old date when that call runs.
    ''' </summary>
    Private lData As Date
    ''' <summary>
    ''' Registro of the last record displayed or inserted without error. Cancel and the Finally
    ''' block of btnOk_Click reload this record.
    ''' </summary>
    Private lRegistro As Integer
    ''' <summary>
    ''' Count of rows inserted since the form loaded. Once it is above zero, LimpaTela keeps the
    ''' date, period, island and movement type so the next entry reuses them.
    ''' </summary>
    Private lGravados As Short
    ''' <summary>
    ''' Number of the linked cash or financial movement. IncluiMovimentoCaixa sets it and
    ''' AtualizaTabela copies it into both the expense row and the settlement row.
    ''' </summary>
    Private lNumeroMovimentoCaixa As Integer
    ''' <summary>
    ''' Snapshot of the loaded record before editing. lDataAnterior, lPeriodoAnterior,
    ''' lValorAnterior and lFornecedorAnterior feed the "De:" audit line written on alteration.
    ''' lTipoMovimentoAnterior decides which ledger ExcluiMovimentoCaixa deletes from.
    ''' </summary>
    Private lDataAnterior As Date
    Private lPeriodoAnterior As Short
    Private lValorAnterior As Decimal
    Private lFornecedorAnterior As Decimal
    Private lTipoMovimentoAnterior As Short
    ''' <summary>
    ''' Context from a calling screen, unpacked from gString. lCxPeriodo stays "0" unless
    ''' AjustaCaixaPista sets it, and the test CDbl(lCxPeriodo) &gt; 0 is used throughout to tell
    ''' that the form was opened this way.
    ''' </summary>
    Private lCxData As Date
    Private lCxPeriodo As String
    Private lCxTipoMovimento As Short
    Private lCxRegistro As Integer
    Private lCxIlha As Short
    ''' <summary>
    ''' Typing date and time of the linked movement. ExcluiMovimentoCaixa captures them just before
    ''' it deletes the movement, so IncluiMovimentoCaixa can write them back during an alteration.
    ''' </summary>
    Private lCxDataDigitacao As Date
    Private lCxHoraDigitacao As Date
    Private lCxCodigoLancamentoPadrao As Short
    ''' <summary>
    ''' User stamped on the linked movement. It starts as gUsuario and the caller's value in
    ''' AjustaCaixaPista can replace it.
    ''' </summary>
    Private lCxCodigoUsuario As Short
    Private lCaixaIndividual As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Sends the form's KeyDown events to MovimentoDespesa_KeyDown, which passes them on to
        ' TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf MovimentoDespesa_KeyDown
    End Sub
    Private Sub MovimentoDespesa_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        GravaAuditoria(1, Me.Name, 1, "")
        ' A company change clears the flag, so the screen is rebuilt for the new company even on a
        ' plain reactivation.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = False
        End If
        ' On a rebuild the supplier list is reloaded for the company and the mode is reset to 0
        ' (False converts to 0 in a Short). Then the code picks either the caller-driven path or
        ' normal browsing.
        If lFlagMovimento = False Then
            PreencheCboFornecedor()
            lOpcao = False
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' RetiraGString(1) reads the first field of the shared gString. "CaixaPista" or
            ' "Financeiro" there means a calling screen asked for work on one entry.
            If (RetiraGString(1)) = "CaixaPista" Or (RetiraGString(1)) = "Financeiro" Then
                AjustaCaixaPista()
            Else
                ' Normal mode: setting lCxPeriodo to "0" keeps every CDbl(lCxPeriodo) > 0 branch
                ' off. The company's last record is shown if there is one; otherwise only New and
                ' Sair are enabled.
                lCxPeriodo = 0
                If MovDespesaCaixa.LocalizarUltimo(gEmpresa) Then
                    AtualizaTela()
                    AtivaBotoes()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                btnNovo.Focus()
            End If
        Else
            ' This reactivation skips the rebuild and clears the flag again, so only one
            ' activation is skipped.
            lFlagMovimento = False
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub
    Private Sub MovimentoDespesa_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Any value other than 0 makes the next Activated skip the rebuild.
        lFlagMovimento = 1
    End Sub
    Private Sub MovimentoDespesa_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        lCxCodigoUsuario = gUsuario
        ' The setting is looked up once when the form loads.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "CAIXA DE PISTA INDIVIDUAL") Then
            lCaixaIndividual = ConfiguracaoDiversa.Verdadeiro
        End If
        ' These combos do not depend on the company, so they are filled once here. The supplier
        ' combo is filled in Activated because its query filters by gEmpresa.
        PreencheCboConta()
        PreencheCboIlha()
        PreencheCboPeriodo()
        PreencheCboTipoMovimento()
        lGravados = 0
        lCxPeriodo = 0
        lCxCodigoLancamentoPadrao = 0
        ' IncluiMovimentoCaixa gives the cash movement the type in lCxTipoMovimento, so when no
        ' caller sets it, this default is what the movement gets.
        lCxTipoMovimento = 2
    End Sub
    Private Sub MovimentoDespesa_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Finaliza writes the closing audit entry and calls FinalizaProcessoCaixa.
        Finaliza()
    End Sub
    ''' <summary>
    ''' Unpacks the caller's request from gString, locks the header fields to the caller's date,
    ''' period, island and movement type, and then runs New, Alter or Delete as if the user had
    ''' pressed the button.
    ''' </summary>
    Private Sub AjustaCaixaPista()
        Dim xSituacao As String
        Dim xString As String

        ' gString is copied and cleared before parsing, so no later reader of the shared string
        ' sees this request. Fields 2 to 6 and 8 are read here; field 7 is not read.
        xString = gString
        xSituacao = RetiraString(2, xString)
        gString = ""
        lCxData = RetiraString(3, xString)
        lCxPeriodo = RetiraString(4, xString)
        ' Val turns a missing or non-numeric field into 0. For example, an empty field 6 gives
        ' island 0, which later selects no island.
        lCxTipoMovimento = Val(RetiraString(5, xString))
        lCxIlha = Val(RetiraString(6, xString))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, xString))
        lData = lCxData
        txt_registro.Enabled = False
        lbl_data_digitacao.Enabled = False
        txtData.Enabled = False
        cbo_periodo.Enabled = False
        cboIlha.Enabled = False
        cboTipoMovimento.Enabled = False
        ' The layout after field 8 depends on the action. For "Incluir", field 9 is the user. For
        ' "Alterar" and "Excluir", field 9 is the registro and field 10 the user.
        If xSituacao = "Incluir" Then
            lCxCodigoUsuario = Val(RetiraString(9, xString))
            Call btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf xSituacao = "Alterar" Then
            lCxRegistro = RetiraString(9, xString)
            lCxCodigoUsuario = Val(RetiraString(10, xString))
            ' If the registro is not found, the screen is not refreshed, yet btnAlterar_Click
            ' still runs and unlocks whatever the form shows.
            If MovDespesaCaixa.LocalizarCodigo(gEmpresa, lCxRegistro) Then
                AtualizaTela()
            End If
            Call btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf xSituacao = "Excluir" Then
            lCxRegistro = RetiraString(9, xString)
            lCxCodigoUsuario = Val(RetiraString(10, xString))
            If MovDespesaCaixa.LocalizarCodigo(gEmpresa, lCxRegistro) Then
                AtualizaTela()
            Else
                ' When the record is missing, gString gets this marker before the delete handler
                ' runs. If txt_registro is empty, that handler deletes nothing, and it closes the
                ' form when lCxPeriodo is above zero.
                gString = "EXCLUSAO ESPECIAL|@|"
            End If
            Call btnExcluir_Click(btnExcluir, New System.EventArgs())
            ' After a delete, FinalizaProcessoCaixa runs here, and Finaliza also calls it when the
            ' form closes.
            FinalizaProcessoCaixa()
        End If
    End Sub
    ''' <summary>
    ''' Browsing state: every action is enabled, OK and Cancel are hidden, and the navigation group
    ''' is shown.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txt_registro.Enabled = True

    End Sub
    ''' <summary>
    ''' Copies the screen into MovDespesaCaixa and mirrors it into BaixaPagar; it only sets
    ''' properties, and the callers decide when Incluir or Alterar writes them. It must run after
    ''' IncluiMovimentoCaixa, so that lNumeroMovimentoCaixa holds the new movement number, and after
    ''' ValidaConta, so that Fornecedor holds the chosen supplier.
    ''' </summary>
    Private Sub AtualizaTabela()
        MovDespesaCaixa.Empresa = gEmpresa
        MovDespesaCaixa.Registro = Val(txt_registro.Text)
        MovDespesaCaixa.DataDigitacao = lbl_data_digitacao.Text
        MovDespesaCaixa.DataMovimento = txtData.Text
        ' The stored period is the ItemData of the selected item. PreencheCboPeriodo makes text
        ' and data equal, so index 2 stores period 3. ValidaPeriodo rules out an index of -1
        ' before any save.
        MovDespesaCaixa.Periodo = VB6.GetItemData(cbo_periodo, cbo_periodo.SelectedIndex)
        MovDespesaCaixa.NumeroIlha = Val(cboIlha.Text)
        MovDespesaCaixa.TipoMovimento = cboTipoMovimento.SelectedValue
        MovDespesaCaixa.CodigoFornecedor = Val(cboFornecedor.SelectedValue)
        MovDespesaCaixa.Valor = fValidaValor2(txt_valor.Text)
        MovDespesaCaixa.NumeroDocumento = txt_numero_documento.Text
        MovDespesaCaixa.CodigoConta = cbo_conta.SelectedValue
        MovDespesaCaixa.Complemento = txt_complemento.Text.Trim
        MovDespesaCaixa.NumeroContaContabil = Fornecedor.ContaContabil
        ' The credit and debit movement numbers both get the same linked movement number.
        MovDespesaCaixa.NumeroMovimentoCaixaCredito = lNumeroMovimentoCaixa
        MovDespesaCaixa.NumeroMovimentoCaixaDebito = lNumeroMovimentoCaixa
        ' The settlement records the expense as already paid. Issue, due and payment dates are all
        ' the movement date, the payment equals the value, and the row is keyed by the same
        ' Empresa and Registro. That key is why BaixaPagar.Excluir(gEmpresa, registro) later finds
        ' it.
        BaixaPagar.Empresa = MovDespesaCaixa.Empresa
        BaixaPagar.Registro = MovDespesaCaixa.Registro
        BaixaPagar.CodigoFornecedor = MovDespesaCaixa.CodigoFornecedor
        BaixaPagar.NomeFornecedor = cboFornecedor.Text
        BaixaPagar.DataEmissao = MovDespesaCaixa.DataMovimento
        BaixaPagar.DataVencimento = MovDespesaCaixa.DataMovimento
        BaixaPagar.Valor = MovDespesaCaixa.Valor
        BaixaPagar.NumeroDocumento = MovDespesaCaixa.NumeroDocumento
        BaixaPagar.LocalCobranca = 1
        BaixaPagar.CodigoConta = MovDespesaCaixa.CodigoConta
        BaixaPagar.Complemento = MovDespesaCaixa.Complemento.Trim
        BaixaPagar.DataDigitacao = MovDespesaCaixa.DataDigitacao
        BaixaPagar.DataPagamento = MovDespesaCaixa.DataMovimento
        BaixaPagar.ValorPagamento = MovDespesaCaixa.Valor
        BaixaPagar.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
        If IsDBNull(BaixaPagar.NumeroMovimentoCaixa) Then
            BaixaPagar.NumeroMovimentoCaixa = 0
        End If
        BaixaPagar.NumeroMovimentoCaixaBaixa = 0
        If IsDBNull(BaixaPagar.NumeroMovimentoCaixaBaixa) Then
            BaixaPagar.NumeroMovimentoCaixaBaixa = 0
        End If
        BaixaPagar.TipoBaixa = 2
    End Sub
    ''' <summary>
    ''' Shows the record now loaded in MovDespesaCaixa and saves the values that alteration,
    ''' deletion and audit need later.
    ''' </summary>
    Private Sub AtualizaTela()
        lData = MovDespesaCaixa.DataMovimento
        lRegistro = MovDespesaCaixa.Registro
        ' The "Anterior" snapshot keeps the record as loaded, before the user edits the screen.
        lDataAnterior = MovDespesaCaixa.DataMovimento
        lPeriodoAnterior = MovDespesaCaixa.Periodo
        lValorAnterior = MovDespesaCaixa.Valor
        lFornecedorAnterior = MovDespesaCaixa.CodigoFornecedor
        lTipoMovimentoAnterior = MovDespesaCaixa.TipoMovimento
        txt_registro.Text = MovDespesaCaixa.Registro
        lbl_data_digitacao.Text = VB6.Format(MovDespesaCaixa.DataDigitacao, "dd/mm/yyyy")
        txtData.Text = fMascaraData(MovDespesaCaixa.DataMovimento)
        ' The period combo is searched by ItemData rather than indexed directly. If no item
        ' matches, the period stays unselected.
        cbo_periodo.SelectedIndex = -1
        For iCont As Short = 0 To cbo_periodo.Items.Count - 1
            If (VB6.GetItemData(cbo_periodo, iCont) = MovDespesaCaixa.Periodo) Then
                cbo_periodo.SelectedIndex = iCont
                Exit For
            End If
        Next
        ' Islands are listed from 1 to QuantidadeIlha, so island n sits at index n-1. Island 0
        ' gives -1, which clears the selection.
        cboIlha.SelectedIndex = MovDespesaCaixa.NumeroIlha - 1
        cboTipoMovimento.SelectedValue = MovDespesaCaixa.TipoMovimento
        cboFornecedor.SelectedValue = MovDespesaCaixa.CodigoFornecedor
        txt_valor.Text = VB6.Format(MovDespesaCaixa.Valor, "###,##0.00")
        txt_numero_documento.Text = MovDespesaCaixa.NumeroDocumento
        cbo_conta.SelectedValue = MovDespesaCaixa.CodigoConta
        txt_complemento.Text = MovDespesaCaixa.Complemento
        ' Only the credit number is read back, because AtualizaTabela writes the same number to
        ' both credit and debit.
        lNumeroMovimentoCaixa = MovDespesaCaixa.NumeroMovimentoCaixaCredito
        ' Total for the shown date, period and movement type, formatted with grouping and two
        ' decimals using the current culture's separators. For example, 1234.5 shows as 1.234,50
        ' under a comma-decimal culture.
        lbl_total.Text = VB6.Format(MovDespesaCaixa.TotalPeriodo(gEmpresa, txtData.Text, Val(cbo_periodo.Text), Val(cboTipoMovimento.SelectedValue)), "###,##0.00")
        ' A loaded record is read-only until btnAlterar_Click unlocks the data group.
        grpbDados.Enabled = False
    End Sub
    ''' <summary>
    ''' Suggests an account for the chosen supplier, taken from whichever of three sources has the
    ''' latest date: payables by issue date, cash expenses by movement date, or settlements by issue
    ''' date. For example, a payable on day 10 gives account A, an expense on day 12 replaces it
    ''' with B, and a settlement on day 12 leaves B because the comparison is strict.
    ''' </summary>
    Private Sub BuscaUltimoLancamento()
        Dim xData As Date

        ' Under Option Strict Off this string converts to midnight of the earliest possible Date,
        ' so the first real date found always replaces it.
        xData = "00:00:00"

        If MovContaPagar.LocalizarUltimoFornecedor(gEmpresa, Val(cboFornecedor.SelectedValue)) Then
            xData = MovContaPagar.DataEmissao
            cbo_conta.SelectedValue = MovContaPagar.CodigoConta
        End If

        If MovDespesaCaixa.LocalizarUltimoFornecedor(gEmpresa, Val(cboFornecedor.SelectedValue)) Then
            ' Because the comparison is strict, an equal date keeps the account from the source
            ' checked earlier.
            If xData < MovDespesaCaixa.DataMovimento Then
                xData = MovDespesaCaixa.DataMovimento
                cbo_conta.SelectedValue = MovDespesaCaixa.CodigoConta
            End If
        End If

        If BaixaPagar.LocalizarUltimoFornecedor(gEmpresa, Val(cboFornecedor.SelectedValue)) Then
            If xData < BaixaPagar.DataEmissao Then
                xData = BaixaPagar.DataEmissao
                cbo_conta.SelectedValue = BaixaPagar.CodigoConta
            End If
        End If

    End Sub
    ''' <summary>
    ''' Locks every action; callers then enable only what the next state needs.
    ''' </summary>
    Private Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grpbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub
    ''' <summary>
    ''' Deletes the linked movement found by lData and lNumeroMovimentoCaixa. The ledger is chosen
    ''' by the record's previous type (4 means financial, anything else means cash), not by the
    ''' combo. So after a type change, the old movement is still removed from where it was posted.
    ''' Failures only show a message; callers go on regardless.
    ''' </summary>
    Private Sub ExcluiMovimentoCaixa()
        If (lTipoMovimentoAnterior = 4) Then
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lData, lNumeroMovimentoCaixa) Then
                ' The typing stamps are saved before the delete, because the movement can no
                ' longer be read afterwards.
                lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
                lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
                If Not MovimentoFinanceiro.Excluir(gEmpresa, lData, lNumeroMovimentoCaixa) Then
                    MessageBox.Show("Não foi possível excluir o movimento financeiro!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível localizar o movimento financeiro!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            If MovimentoCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimentoCaixa) Then
                lCxDataDigitacao = MovimentoCaixaPista.DataDigitacao
                lCxHoraDigitacao = MovimentoCaixaPista.HoraDigitacao
                If Not MovimentoCaixaPista.Excluir(gEmpresa, lData, lNumeroMovimentoCaixa) Then
                    MessageBox.Show("Não foi possível excluir o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível localizar o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
        FinalizaProcessoCaixa()
    End Sub
    ''' <summary>
    ''' Enters inclusion mode and proposes ProximoRegistro as the number, with today as the typing
    ''' date. The user may still edit the number; txt_registro_Leave checks it for clashes.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txt_registro.Text = MovDespesaCaixa.ProximoRegistro(gEmpresa)
        lbl_data_digitacao.Text = VB6.Format(Now.Date, "dd/mm/yyyy")
    End Sub
    ''' <summary>
    ''' Posts the ledger movement for the screen's values and returns True only when that insert
    ''' succeeds. On any failure it shows a message, returns False and leaves lNumeroMovimentoCaixa
    ''' at 0, and the callers still store that 0 in the expense and settlement rows.
    ''' </summary>
    Private Function IncluiMovimentoCaixa() As Boolean
        Dim lComplemento As String

        IncluiMovimentoCaixa = False
        lNumeroMovimentoCaixa = 0
        ' For example, complement "GAS" with type 2 and period 3 becomes "GAS TM:2 P:3".
        lComplemento = Trim(txt_complemento.Text) & " TM:" & cboTipoMovimento.SelectedValue & " P:" & Val(cbo_periodo.Text)
        ' The financial path needs lCxCodigoLancamentoPadrao to exist. That value is 0 from Load
        ' unless a caller supplies field 8.
        If cboTipoMovimento.SelectedValue = 4 Then 'Financeiro
            If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoPadrao) Then
                Dim xContaCredito As String
                xContaCredito = LancamentoFinanceiro.ContaCredito
                ' The credit account starts as the posting code's credit account. It is replaced
                ' by the portador's ledger account when gPortadorFinanceiro is found.
                If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                    xContaCredito = PortadorFinanceiro.NumeroContaContabil
                End If
                MovimentoFinanceiro.Empresa = gEmpresa
                MovimentoFinanceiro.Data = txtData.Text
                ' The number is set to 1 before Incluir and read back after it. So whatever number
                ' the insert leaves in the property becomes the link.
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = fValidaValor(txt_valor.Text)
                MovimentoFinanceiro.NumeroDocumento = txt_numero_documento.Text
                MovimentoFinanceiro.CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao
                MovimentoFinanceiro.Complemento = lComplemento
                MovimentoFinanceiro.NumeroContaDebito = LancamentoFinanceiro.ContaDebito
                ' The supplier's ledger account replaces the default debit only when it is exactly
                ' nine characters long. This relies on the Fornecedor record that ValidaConta
                ' loaded.
                If Len(Fornecedor.ContaContabil) = 9 Then
                    MovimentoFinanceiro.NumeroContaDebito = Fornecedor.ContaContabil
                End If
                MovimentoFinanceiro.NumeroContaCredito = xContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = lCxCodigoUsuario
                MovimentoFinanceiro.Periodo = Val(cbo_periodo.Text)
                ' The DadosInterno tag carries "DESPC|@|" plus this expense's registro, tying the
                ' movement back to the expense.
                MovimentoFinanceiro.DadosInterno = "DESPC|@|" & txt_registro.Text & "|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoPadrao
                ' An inclusion stamps the current date and time. An alteration writes back the
                ' typing stamps captured by ExcluiMovimentoCaixa and stamps the current time as
                ' the alteration.
                If lOpcao = 1 Then
                    MovimentoFinanceiro.DataDigitacao = Format(Now(), "dd/MM/yyyy")
                    MovimentoFinanceiro.HoraDigitacao = Format(Now(), "HH:mm:ss")
                    MovimentoFinanceiro.DataAlteracao = "00:00:00"
                    MovimentoFinanceiro.HoraAlteracao = "00:00:00"
                Else
                    MovimentoFinanceiro.DataDigitacao = lCxDataDigitacao
                    MovimentoFinanceiro.HoraDigitacao = lCxHoraDigitacao
                    MovimentoFinanceiro.DataAlteracao = Format(Now(), "dd/MM/yyyy")
                    MovimentoFinanceiro.HoraAlteracao = Format(Now(), "HH:mm:ss")
                End If
                If MovimentoFinanceiro.Incluir() Then
                    IncluiMovimentoCaixa = True
                    lNumeroMovimentoCaixa = MovimentoFinanceiro.NumeroMovimento
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não existe a Lancamento Financeiro=" & lCxCodigoLancamentoPadrao & ".", "Registro Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Any other type goes to the cash movement. This needs the company's "DESPESA CAIXA"
            ' integration, which supplies the history and the default accounts.
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "DESPESA CAIXA") Then
                MovimentoCaixaPista.Empresa = gEmpresa
                MovimentoCaixaPista.Data = txtData.Text
                MovimentoCaixaPista.NumeroMovimento = 1
                MovimentoCaixaPista.Valor = fValidaValor(txt_valor.Text)
                MovimentoCaixaPista.NumeroDocumento = txt_numero_documento.Text
                MovimentoCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                MovimentoCaixaPista.Complemento = lComplemento
                MovimentoCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
                If Len(Fornecedor.ContaContabil) = 9 Then
                    MovimentoCaixaPista.NumeroContaDebito = Fornecedor.ContaContabil
                End If
                MovimentoCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
                ' The cash movement takes its type from lCxTipoMovimento (the caller's value or 2
                ' from Load), not from the combo, and its island from the combo.
                MovimentoCaixaPista.TipoMovimento = lCxTipoMovimento
                MovimentoCaixaPista.CodigoUsuario = lCxCodigoUsuario
                MovimentoCaixaPista.Periodo = Val(cbo_periodo.Text)
                MovimentoCaixaPista.NumeroIlha = Val(cboIlha.Text)
                MovimentoCaixaPista.DadosInterno = "DESPC|@|" & txt_registro.Text & "|@|"
                MovimentoCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
                If lOpcao = 1 Then
                    MovimentoCaixaPista.DataDigitacao = Format(Now(), "dd/MM/yyyy")
                    MovimentoCaixaPista.HoraDigitacao = Format(Now(), "HH:mm:ss")
                    MovimentoCaixaPista.DataAlteracao = "00:00:00"
                    MovimentoCaixaPista.HoraAlteracao = "00:00:00"
                Else
                    MovimentoCaixaPista.DataDigitacao = lCxDataDigitacao
                    MovimentoCaixaPista.HoraDigitacao = lCxHoraDigitacao
                    MovimentoCaixaPista.DataAlteracao = Format(Now(), "dd/MM/yyyy")
                    MovimentoCaixaPista.HoraAlteracao = Format(Now(), "HH:mm:ss")
                End If
                If MovimentoCaixaPista.Incluir() Then
                    IncluiMovimentoCaixa = True
                    lNumeroMovimentoCaixa = MovimentoCaixaPista.NumeroMovimento
                Else
                    MessageBox.Show("Não foi integrado no caixa o valor=" & txt_valor.Text, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não existe a integração=DESPESA CAIXA.", "Registro Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Function
    ''' <summary>
    ''' Clears the entry fields. When rows have already been saved in this session, the header
    ''' fields (registro, dates, period, island, type) are kept for the next entry.
    ''' </summary>
    Private Sub LimpaTela()
        If lGravados = 0 Then
            txt_registro.Text = ""
            lbl_data_digitacao.Text = ""
            txtData.Text = ""
            cbo_periodo.SelectedIndex = -1
            cboIlha.SelectedIndex = 0
            cboTipoMovimento.SelectedValue = -1
            cboTipoMovimento.SelectedValue = -1
        End If
        cboFornecedor.SelectedIndex = -1
        txt_valor.Text = ""
        txt_numero_documento.Text = ""
        ' A SelectedValue of 0 leaves the account combo unselected.
        cbo_conta.SelectedValue = 0
        txt_complemento.Text = ""
    End Sub
    ''' <summary>
    ''' Binds the combo to the current company's suppliers sorted by name. SelectedValue is the
    ''' supplier Codigo, which the rest of the form reads through Val.
    ''' </summary>
    Private Sub PreencheCboFornecedor()
        cboFornecedor.DataSource = Fornecedor.MontaDS("SELECT Codigo, Nome" & _
                                                       " FROM Fornecedor" & _
                                                       " WHERE Empresa = " & gEmpresa & _
                                                      " ORDER BY Nome").Tables("Fornecedor").DefaultView
        cboFornecedor.DisplayMember = "Nome"
        cboFornecedor.ValueMember = "Codigo"
    End Sub
    ''' <summary>
    ''' Adds one item per island, from 1 to QuantidadeIlha. If the configuration is not found, the
    ''' list stays empty and ValidaCampos can never pass its island check.
    ''' </summary>
    Private Sub PreencheCboIlha()

        cboIlha.Items.Clear()
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            For iCont As Short = 1 To Configuracao.QuantidadeIlha
                cboIlha.Items.Add(New VB6.ListBoxItem(iCont, iCont))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Four fixed periods whose text equals their item data. That is why Val(cbo_periodo.Text) and
    ''' GetItemData give the same number.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        cbo_periodo.Items.Clear()
        cbo_periodo.Items.Add(New VB6.ListBoxItem(1, 1))
        cbo_periodo.Items.Add(New VB6.ListBoxItem(2, 2))
        cbo_periodo.Items.Add(New VB6.ListBoxItem(3, 3))
        cbo_periodo.Items.Add(New VB6.ListBoxItem(4, 4))
    End Sub
    ''' <summary>
    ''' Types are sorted by name, so the list position does not match the code; the form always
    ''' works with SelectedValue.
    ''' </summary>
    Private Sub PreencheCboTipoMovimento()
        Dim sSql As String

        sSql = "SELECT Codigo, Nome" & _
               " FROM TipoMovimentoCaixa" & _
               " ORDER BY Nome"
        cboTipoMovimento.DataSource = TipoMovimentoCaixa.MontaDS(sSql).Tables("TipoMovimentoCaixa").DefaultView
        cboTipoMovimento.DisplayMember = "Nome"
        cboTipoMovimento.ValueMember = "Codigo"
    End Sub
    Private Sub PreencheCboConta()
        cbo_conta.DataSource = Contas.MontaDS("SELECT Codigo, Nome" & _
                                                " FROM Contas" & _
                                               " ORDER BY Nome").Tables("Contas").DefaultView
        cbo_conta.DisplayMember = "Nome"
        cbo_conta.ValueMember = "Codigo"
    End Sub
    ''' <summary>
    ''' Returns -1 when every check passes and 0 at the first failure, after a message and moving
    ''' focus to the offending control. ValidaConta runs last and loads the Fornecedor record that
    ''' the posting code then uses.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = 0

        If Val(txt_registro.Text) <= 0 Then
            MessageBox.Show("Informe o número do registro.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_registro.Focus()
            Exit Function
        End If

        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe a data do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
            Exit Function
        End If

        If Not ValidaPeriodo() Then
            cbo_periodo.Focus()
            Exit Function
        End If

        If cboIlha.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboIlha.Focus()
            Exit Function
        End If

        ' With no type selected, Nothing converts to 0 under Option Strict Off, so this check also
        ' catches an empty selection.
        If cboTipoMovimento.SelectedValue <= 0 Then
            MessageBox.Show("Escolha o tipo de movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMovimento.Focus()
            Exit Function
        End If

        If Val(cboFornecedor.SelectedValue) <= 0 Then
            MessageBox.Show("Selecione o fornecedor.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFornecedor.Focus()
            Exit Function
        End If

        ' The value must parse to more than zero; an empty or zero text fails here.
        If fValidaValor2(txt_valor.Text) <= 0 Then
            MessageBox.Show("Informe o valor do vencimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_valor.Focus()
            Exit Function
        End If

        If Trim(txt_complemento.Text) = "" Then
            MessageBox.Show("Informe o complemento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_complemento.Focus()
            Exit Function
        End If

        If Not ValidaConta() Then
            cbo_conta.Focus()
            Exit Function
        End If

        ValidaCampos = -1

    End Function
    ''' <summary>
    ''' Returns -1 when the account is acceptable, else 0. It loads Fornecedor for the chosen
    ''' supplier and Contas for that supplier's default account, so Contas.Nome can name it in the
    ''' warning.
    ''' </summary>
    Public Function ValidaConta() As Short

        ValidaConta = 0

        If Not Fornecedor.LocalizarCodigo(gEmpresa, Val(cboFornecedor.SelectedValue)) Then
            MessageBox.Show("Fornecedor não cadastrado, selecione outro fornecedor.", "Mensagem do Sistema!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        If Not Contas.LocalizarCodigo(Fornecedor.CodigoConta) Then
            MessageBox.Show("Conta não cadastrada.", "Mensagem do Sistema!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        If cbo_conta.SelectedValue <= 0 Then
            MessageBox.Show("Selecione uma conta.", "Mensagem do Sistema!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        ' On a mismatch, answering Yes to the first question fails validation and leaves the combo
        ' as it is, so the user changes it and presses OK again. The second question defaults to
        ' No, and only Yes keeps the other account.
        If cbo_conta.SelectedValue <> Fornecedor.CodigoConta Then
            If MessageBox.Show("A conta correta para este fornecedor é.: " & Chr(34) & Contas.Nome & Chr(34) & "." & Chr(10) & Chr(13) & _
                               "Porém, a conta selecionada foi.: " & Chr(34) & cbo_conta.Text & Chr(34) & "." & Chr(10) & Chr(13) & Chr(10) & Chr(13) & _
                               "Deseja mudar para a conta correta?", "Mensagem do Sistema!", _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Exit Function
            End If
            If MessageBox.Show("Caso tenha alguma dúvida deste lançamento consulte a diretoria." & Chr(10) & Chr(13) & Chr(10) & Chr(13) & _
                               "Tem certeza que este lançamento é da conta.: " & Chr(34) & cbo_conta.Text & Chr(34) & "." & Chr(10) & Chr(13), "Mensagem do Sistema!", _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Exit Function
            End If
        End If

        ValidaConta = -1

    End Function
    ''' <summary>
    ''' Index 3 is period 4. With any type other than 1, the user must confirm, and the default
    ''' answer is No. For example, period 4 with type 2 asks; period 2 with any type passes.
    ''' </summary>
    Public Function ValidaPeriodo() As Boolean

        ValidaPeriodo = True

        If cbo_periodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ValidaPeriodo = False
            Exit Function
        Else
            If cbo_periodo.SelectedIndex = 3 And (cboTipoMovimento.SelectedValue <> 1) Then
                If MessageBox.Show("Tipo de movimento não aceito para este período." & Chr(10) & Chr(10) & _
                                   "Deseja cadastrar mesmo assim?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ValidaPeriodo = True
                Else
                    ValidaPeriodo = False
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Finds expense rows in a fixed date window with no settlement paid in that window and, after
    ''' a confirmation whose default is No, creates the missing settlement rows. btnNovo_Click runs
    ''' it at the start of every new entry.
    ''' </summary>
    Private Sub zzCorrigeBaixaPagar()
        Dim lData1 As Date = "11/11/2008"
        Dim lData2 As Date = "30/11/2008"

        Dim lRst As New DataSet
        Dim lrs As New DataView

        Dim sSql As String
        Dim x As Integer
        sSql = "SELECT Registro"
        sSql = sSql & "  FROM Movimento_Despesa_Caixa"
        ' The subquery matches by Registro only, within the company and the payment-date window.
        sSql = sSql & " WHERE Registro NOT IN "
        sSql = sSql & "      (SELECT Registro FROM Baixa_Pagar"
        sSql = sSql & "        WHERE Empresa = " & gEmpresa
        sSql = sSql & "          And [data_pagamento] >= " & preparaData(lData1)
        sSql = sSql & "          And [data_pagamento] <= " & preparaData(lData2)
        sSql = sSql & "      )"
        sSql = sSql & "   And Empresa = " & gEmpresa
        sSql = sSql & "   And [Data do Movimento] >= " & preparaData(lData1)
        sSql = sSql & "   And [Data do Movimento] <= " & preparaData(lData2)

        lRst = MovDespesaCaixa.MontaDS(sSql)
        lrs = lRst.Tables(0).DefaultView

        If lrs.Count > 0 Then
            If MessageBox.Show("Existe " & lrs.Count & " registros a serem criados." & vbCrLf & _
                                "Deseja criar as baixas automaticamente?", "Correção de Baixa_Pagar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                For x = 0 To lrs.Count - 1
                    ' Each row is reloaded through LocalizarCodigo so every field comes from the
                    ' stored record. The supplier name is looked up, with a fixed label when the
                    ' supplier is missing.
                    If MovDespesaCaixa.LocalizarCodigo(gEmpresa, lrs.Item(x).Item("Registro")) Then
                        BaixaPagar.Empresa = MovDespesaCaixa.Empresa
                        BaixaPagar.Registro = MovDespesaCaixa.Registro
                        BaixaPagar.CodigoFornecedor = MovDespesaCaixa.CodigoFornecedor
                        If Fornecedor.LocalizarCodigo(gEmpresa, MovDespesaCaixa.CodigoFornecedor) Then
                            BaixaPagar.NomeFornecedor = Fornecedor.Nome
                        Else
                            BaixaPagar.NomeFornecedor = "** NAO IDENTIFICADO **"
                        End If
                        BaixaPagar.DataEmissao = MovDespesaCaixa.DataMovimento
                        BaixaPagar.DataVencimento = MovDespesaCaixa.DataMovimento
                        BaixaPagar.Valor = MovDespesaCaixa.Valor
                        BaixaPagar.NumeroDocumento = MovDespesaCaixa.NumeroDocumento
                        BaixaPagar.LocalCobranca = 1
                        BaixaPagar.CodigoConta = MovDespesaCaixa.CodigoConta
                        BaixaPagar.Complemento = MovDespesaCaixa.Complemento.Trim
                        BaixaPagar.DataDigitacao = MovDespesaCaixa.DataDigitacao
                        BaixaPagar.DataPagamento = MovDespesaCaixa.DataMovimento
                        BaixaPagar.ValorPagamento = MovDespesaCaixa.Valor
                        ' Unlike AtualizaTabela, the movement number here comes from the stored
                        ' credit number.
                        BaixaPagar.NumeroMovimentoCaixa = MovDespesaCaixa.NumeroMovimentoCaixaCredito
                        BaixaPagar.NumeroMovimentoCaixaBaixa = 0
                        BaixaPagar.TipoBaixa = 2
                        If Not BaixaPagar.Incluir() Then
                            MessageBox.Show("Não foi possível incluir o registro de Baixa_Pagar!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Registro não localizado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If
        End If
        lRst.Dispose()
        lrs.Dispose()

    End Sub
    ''' <summary>
    ''' Alteration mode (lOpcao 2). The data group is unlocked, but the registro stays locked
    ''' because it keys both the expense and its settlement.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txt_registro.Enabled = False
        cboFornecedor.Focus()

    End Sub
    ''' <summary>
    ''' Moves back one record. At the start it shows a message and puts focus on the opposite
    ''' button.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        GravaAuditoria(1, Me.Name, 13, "")
        If MovDespesaCaixa.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub
    ''' <summary>
    ''' In caller mode, cancel simply closes the form. Otherwise the screen is cleared and lRegistro
    ''' reloaded; if it is gone, only New and Sair remain.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        GravaAuditoria(1, Me.Name, 9, "")

        If CDbl(lCxPeriodo) > 0 Then
            Call btnSair_Click(btnSair, New System.EventArgs())
            Exit Sub
        End If

        LimpaTela()
        If MovDespesaCaixa.LocalizarCodigo(gEmpresa, lRegistro) Then
            AtualizaTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

    End Sub
    ''' <summary>
    ''' The current date text is handed to the calendar dialog through gString. The dialog's answer
    ''' comes back in field 1 and goes into txtData, and gString is then cleared.
    ''' </summary>
    Private Sub cmd_data_e_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_data_e.Click
        Dim Calendario As New bradeza_calendario
        gString = txtData.Text
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Calendario.ShowDialog()
        If IsDate(RetiraGString(2)) Then
            txtData.Text = RetiraGString(1)
            cbo_periodo.Focus()
        Else
            txtData.Text = RetiraGString(1)
            cbo_periodo.Focus()
        End If
        gString = ""
    End Sub
    ''' <summary>
    ''' Deletes in this order: settlement, audit line with the screen values, linked movement, then
    ''' the expense row. Failures in the first steps only show a message, and the expense delete is
    ''' still attempted.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        GravaAuditoria(1, Me.Name, 4, "")
        ' A registro of zero or less deletes nothing.
        If Val(txt_registro.Text) <= 0 Then
        Else
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If Not BaixaPagar.Excluir(gEmpresa, txt_registro.Text) Then
                    MessageBox.Show("Não foi possível excluir registro de baixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                GravaAuditoria(1, Me.Name, 10, "Dt:" & txtData.Text & " Per:" & cbo_periodo.Text & " N.Reg:" & txt_registro.Text & " Vlr:" & txt_valor.Text & " Cod.Forn:" & cboFornecedor.SelectedValue)
                ExcluiMovimentoCaixa()
                If MovDespesaCaixa.Excluir(gEmpresa, Val(txt_registro.Text)) Then
                    LimpaTela()
                    ' After a delete the company's last record is shown; if none is left, only New
                    ' and Sair stay enabled.
                    If MovDespesaCaixa.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        ' In caller mode the form closes whether or not anything was deleted.
        If CDbl(lCxPeriodo) > 0 Then
            Call btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub
    ''' <summary>
    ''' In caller mode with nothing saved yet, the header is prefilled from the caller. For example,
    ''' lCxPeriodo "3" selects index 2, and island 1 selects index 0. After the first save,
    ''' LimpaTela keeps the header instead.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        zzCorrigeBaixaPagar()
        GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        lEmpresa = gEmpresa
        If (lGravados = 0) Then
            If CDbl(lCxPeriodo) > 0 Then
                txtData.Text = VB6.Format(lCxData, "dd/mm/yyyy")
                cbo_periodo.SelectedIndex = CDbl(lCxPeriodo) - 1
                cboIlha.SelectedIndex = lCxIlha - 1
                cboTipoMovimento.SelectedValue = lCxTipoMovimento
                cboFornecedor.Focus()
            Else
                txtData.Focus()
            End If
        Else
            cboFornecedor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Saves the entry. Nothing is written unless ValidaCampos passes.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        If ValidaCampos() = 0 Then Exit Sub

        Try
            ' The browsing buttons are restored before the writes start.
            AtivaBotoes()
            ' Inclusion order: ledger movement, then AtualizaTabela, expense row and settlement. A
            ' ledger failure does not stop the rest, so the rows are saved with movement number 0.
            If lOpcao = 1 Then
                If Not IncluiMovimentoCaixa() Then
                    MessageBox.Show("Não foi possível integrar com o Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                AtualizaTabela()
                GravaAuditoria(1, Me.Name, 10, "Dt:" & txtData.Text & " Per:" & cbo_periodo.Text & " N.Reg:" & txt_registro.Text & " Vlr:" & txt_valor.Text & " Cod.Forn:" & cboFornecedor.SelectedValue)
                If MovDespesaCaixa.Incluir() Then
                    ' lRegistro changes only on success, so the Finally block shows the new row,
                    ' or the previous one if the insert failed.
                    lGravados = lGravados + 1
                    lRegistro = Val(txt_registro.Text)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If Not BaixaPagar.Incluir() Then
                    MessageBox.Show("Não foi possível incluir o registro de baixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf lOpcao = 2 Then
                ' Alteration order matters: the old movement is deleted using the old lData and
                ' old type, then lData takes the new date, a new movement is posted, and the
                ' settlement is deleted and recreated around the expense update.
                ExcluiMovimentoCaixa()
                lData = txtData.Text
                If Not IncluiMovimentoCaixa() Then
                    MessageBox.Show("Não foi possível integrar com o Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If Not BaixaPagar.Excluir(gEmpresa, txt_registro.Text) Then
                    MessageBox.Show("Não foi possível excluir registro de baixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                AtualizaTabela()
                ' The audit pair records the snapshot taken in AtualizaTela as "De:" and the
                ' screen values as "Para:".
                GravaAuditoria(1, Me.Name, 10, "De: Dt:" & lDataAnterior & " Per:" & lPeriodoAnterior & " N.Reg:" & txt_registro.Text & " Vlr:" & lValorAnterior & " Cod.Forn:" & lFornecedorAnterior)
                GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & txtData.Text & " Per:" & cbo_periodo.Text & " N.Reg:" & txt_registro.Text & " Vlr:" & txt_valor.Text & " Cod.Forn:" & cboFornecedor.SelectedValue)
                If Not MovDespesaCaixa.Alterar(gEmpresa, Val(txt_registro.Text)) Then
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If Not BaixaPagar.Incluir() Then
                    MessageBox.Show("Não foi possível incluir o registro de baixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Exit Sub inside Try still runs the Finally block, so the reload and the mode
                ' reset happen even after the form has been asked to close.
                If CDbl(lCxPeriodo) > 0 Then
                    Call btnSair_Click(btnSair, New System.EventArgs())
                    Exit Sub
                End If
            End If
        Catch
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Whatever happened, lRegistro is reloaded so the screen shows what is really stored.
            If MovDespesaCaixa.LocalizarCodigo(gEmpresa, lRegistro) Then
                AtualizaTela()
            Else
                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' In caller mode, a finished inclusion starts another New with the same header;
            ' otherwise the form goes back to browsing with mode 0.
            If CDbl(lCxPeriodo) > 0 And lOpcao = 1 Then
                lOpcao = 0
                Call btnNovo_Click(btnNovo, New System.EventArgs())
            Else
                lOpcao = 0
                btnNovo.Focus()
            End If
        End Try
    End Sub
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

        MessageBox.Show("Função ainda não desenvolvida!", "Temporariamente Inoperante", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Moves to the first record. If there are none it only shows a message.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        GravaAuditoria(1, Me.Name, 12, "")
        If MovDespesaCaixa.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Moves forward one record. At the end it shows a message and puts focus on the opposite
    ''' button.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        GravaAuditoria(1, Me.Name, 14, "")
        If MovDespesaCaixa.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Moves to the company's last record. If there are none it only shows a message.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click

        GravaAuditoria(1, Me.Name, 15, "")
        If MovDespesaCaixa.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Enter moves focus to the complement. A KeyAscii of zero marks the key as handled, so the
    ''' Enter character does not reach the combo.
    ''' </summary>
    Private Sub cbo_conta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_conta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_complemento.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter here continues the entry order: period, type, island, supplier, value, document,
    ''' complement, OK.
    ''' </summary>
    Private Sub cbo_periodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_periodo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoMovimento.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cboTipoMovimento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoMovimento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboIlha.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cboIlha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboIlha.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFornecedor.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cboFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFornecedor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_valor.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only during an inclusion with a supplier chosen is the account suggested from that
    ''' supplier's latest entry.
    ''' </summary>
    Private Sub cboFornecedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFornecedor.LostFocus
        If (Val(cboFornecedor.SelectedValue) > 0) And (lOpcao = 1) Then
            BuscaUltimoLancamento()
        End If
    End Sub
    Private Sub txt_complemento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_complemento.Enter
        txt_complemento.SelectAll()
    End Sub
    Private Sub txt_complemento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_complemento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' During an inclusion an invalid date is replaced by today. The text is then unmasked for
    ''' editing and the first two characters are selected.
    ''' </summary>
    Private Sub txtData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.GotFocus
        If (lOpcao = 1) And Not IsDate(txtData.Text) Then
            txtData.Text = fMascaraData(Now.Date.ToString)
        End If
        txtData.Text = fDesmascaraData(txtData.Text)
        txtData.SelectionStart = 0
        txtData.SelectionLength = 2
    End Sub
    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            cbo_periodo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The date mask is put back when the user leaves the field.
    ''' </summary>
    Private Sub txtData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.LostFocus
        txtData.Text = fMascaraData(txtData.Text)
    End Sub
    Private Sub txt_numero_documento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_numero_documento.Enter
        txt_numero_documento.SelectAll()
    End Sub
    Private Sub txt_numero_documento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_numero_documento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_complemento.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txt_registro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_registro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFornecedor.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' During an inclusion the typed number must be unused among expenses, payables and
    ''' settlements, because the settlement row shares the expense's registro. On a clash, focus
    ''' goes back to the box.
    ''' </summary>
    Private Sub txt_registro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_registro.Leave

        If lOpcao = 1 And Val(txt_registro.Text) > 0 Then
            If MovDespesaCaixa.LocalizarCodigo(gEmpresa, Val(txt_registro.Text)) Then
                MessageBox.Show("Já existe registro cadastrado com este número." & Chr(10) & Chr(10) & "Mude o número informado.", _
                                "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_registro.Focus()
                Exit Sub
            ElseIf MovContaPagar.LocalizarCodigo(gEmpresa, Val(txt_registro.Text)) Then
                MessageBox.Show("Já existe registro de contas à pagar cadastrado com este número." & Chr(10) & Chr(10) & "Mude o número informado.", _
                                "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_registro.Focus()
                Exit Sub
            ElseIf BaixaPagar.LocalizarCodigo(gEmpresa, Val(txt_registro.Text)) Then
                MessageBox.Show("Já existe registro baixado cadastrado com este número." & Chr(10) & Chr(10) & "Mude o número informado.", _
                                "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_registro.Focus()
                Exit Sub
            End If
        End If


    End Sub
    Private Sub txt_valor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor.Enter
        txt_valor.SelectAll()
    End Sub
    ''' <summary>
    ''' A '.' key is turned into ',' so either key types the decimal comma. Enter moves on to the
    ''' document number. After ValidaValor, a KeyAscii of zero marks the key as handled.
    ''' </summary>
    Private Sub txt_valor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_numero_documento.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txt_valor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor.Leave
        ' On leaving, the value is reformatted with grouping and two decimals.
        txt_valor.Text = VB6.Format(txt_valor.Text, "###,##0.00")
    End Sub

    ''' <summary>
    ''' Passes every form KeyDown to TeclaFuncao together with the OK and Sair buttons.
    ''' </summary>
    Private Sub MovimentoDespesa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
