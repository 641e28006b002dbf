' Windows form that records, browses, edits and deletes emitted fuel vouchers, pairs each saved
' voucher with a cash-register movement and, when a fiscal printer is configured, prints a
' two-part receipt. The voucher business object MovValeAbastecimentoEmitido holds the current
' record. AtualizaTela copies it into the controls and the private key fields, and AtualizaTabela
' copies the controls back before Incluir or Alterar. lOpcao tracks the mode (0 browsing, 1
' inserting, 2 altering), and btnOk_Click branches on it. When activation finds "CaixaPista" in
' the shared gString, AjustaCaixaPista drives the form from that string, and the handlers close
' the form after one operation.
Option Strict Off
Option Explicit On

Imports Bematech.Fiscal.ECF
Imports System.Text
Partial Friend Class movimento_vale_abastecimento_emitido

    ''' <summary>
    ''' Set to 1 on every Deactivate. Activated reinitializes the form only while this is 0, so
    ''' coming back from a dialog such as the search form keeps the current record on screen. A
    ''' change of the global company forces it back to 0.
    ''' </summary>
    Private lFlagMovimento As Short
    ''' <summary>
    ''' Mode of the form: 0 browsing, 1 inserting (set in Inclui), 2 altering (set in
    ''' btnAlterar_Click). A successful save resets it to 0, and that reset is what lets the Finally
    ''' block of btnOk_Click reload and print.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' Key of the voucher on screen (number plus date). It is filled by AtualizaTela, by the search
    ''' dialog and after a save, and Cancel and Alterar use it to find the original record again.
    ''' </summary>
    Private lNumero As Integer
    Private lData As Date
    ''' <summary>
    ''' Period and island of the record as loaded, kept so the alteration audit can log the "De:"
    ''' values after the controls have been edited.
    ''' </summary>
    Private lPeriodo As Short
    Private lIlha As Short
    ''' <summary>
    ''' Company the form was last initialized for. Comparing it with gEmpresa on activation detects
    ''' a company switch.
    ''' </summary>
    Private lEmpresa As Short
    ''' <summary>
    ''' Cash movement linked to the current voucher. AtualizaTela reads it from the record,
    ''' IncluiMovimentoCaixa replaces it after creating a new cash entry, and ExcluiMovimentoCaixa
    ''' deletes by it.
    ''' </summary>
    Private lNumeroMovimentoCaixa As Integer
    ''' <summary>
    ''' Employee name shown when the record was loaded, used in the "De:" audit line of an
    ''' alteration.
    ''' </summary>
    Private lNomeFuncionario As String

    ''' <summary>
    ''' Receipt lines, with 61 slots (indexes 0 to 60). ImprimeValeAbastecimento clears 0 to 59 and
    ''' fills 0 to 29.
    ''' </summary>
    Private lTexto(60) As String
    ''' <summary>
    ''' True only when the INI reports an installed fiscal printer. Together with the two driver
    ''' flags below, it decides both numbering in Inclui and printing after a save.
    ''' </summary>
    Private lEcfInstalada As Boolean
    Private lImpBematech As Boolean
    Private lImpQuick As Boolean
    ''' <summary>
    ''' Bematech fiscal printer handle, created with the form. It is used only when lEcfInstalada
    ''' and lImpBematech are both set.
    ''' </summary>
    Public lBematechFiscal As ImpressoraFiscal = ImpressoraFiscal.Construir

    ''' <summary>
    ''' Loaded in Load from the "CAIXA DE PISTA INDIVIDUAL" setting when that setting exists.
    ''' </summary>
    Private lCaixaIndividual As Boolean = False
    ''' <summary>
    ''' The lCx fields hold values passed by the cash-register caller through gString. lCxPeriodo is
    ''' only assigned in AjustaCaixaPista, so "lCxPeriodo &gt; 0" is the test used throughout the
    ''' form for "opened from the cash register".
    ''' </summary>
    Private lCxData As Date
    Private lCxPeriodo As Short
    ''' <summary>
    ''' Movement type written to every cash entry. It stays 2 unless the caller's string supplies
    ''' another value.
    ''' </summary>
    Private lCxTipoMovimentoCaixa As Short = 2
    Private lCxIlha As Short
    Private lCxTipoMovimento As Short
    ''' <summary>
    ''' Voucher number sent by the caller for an alteration or deletion.
    ''' </summary>
    Private lCxNumeroVale As Integer
    ''' <summary>
    ''' Original typing date and time of the linked cash entry. ExcluiMovimentoCaixa captures them
    ''' before deleting, so IncluiMovimentoCaixa in alteration mode can recreate the entry with the
    ''' same values.
    ''' </summary>
    Private lCxDataDigitacao As Date
    Private lCxHoraDigitacao As Date
    Private lCxCodigoLancamentoPadrao As Short
    ''' <summary>
    ''' Starts as the logged user (set in Load). The caller's string may replace it, and it is
    ''' stamped on each cash entry.
    ''' </summary>
    Private lCxCodigoUsuario As Short

    ''' <summary>
    ''' Data-access objects shared by all methods. The voucher objects keep a current record between
    ''' calls, which the navigation buttons and AtualizaTela rely on. Finaliza releases some of
    ''' them.
    ''' </summary>
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Private Funcionario As New CadastroDLL.cFuncionario
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Private MovValeAbastecimentoEmitido As New CadastroDLL.cMovValeAbastecimentoEmitido
    Private MovValeAbastecimentoRecebido As New CadastroDLL.cMovValeAbastecimentoRecebido
    Private TipoDocumentoValeAbastecimento As New CadastroDLL.cTipoDocumentoValeAbastecimento
    Private TipoMovimento As New CadastroDLL.cTipoMovimento

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Routes every form-level KeyDown to the shared function-key handler, together with the OK
        ' and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf movimento_vale_abastecimento_emitido_KeyDown
    End Sub

    ''' <summary>
    ''' Runs on every activation. Full setup happens on the first activation or after a company
    ''' switch. Otherwise the flag set by Deactivate is simply cleared.
    ''' </summary>
    Private Sub movimento_vale_abastecimento_emitido_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa

            ' A call from the cash register skips the normal button setup and lets
            ' AjustaCaixaPista run the requested operation directly.
            If RetiraGString(1) = "CaixaPista" Then
                Call AjustaCaixaPista()
            Else
                Call DesativaBotoes()
                ' Browse mode opens on the company's last voucher. With no vouchers, only Novo and
                ' Sair are usable.
                If MovValeAbastecimentoEmitido.LocalizarUltimo(gEmpresa) Then
                    ' AtivaBotoes must come before AtualizaTela: AtualizaTela ends with
                    ' VerificaLiberacaoDigitacao, which can disable edit and delete again for high
                    ' access levels.
                    Call AtivaBotoes()
                    Call AtualizaTela()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                btnNovo.Focus()
            End If
        Else
            lFlagMovimento = 0
        End If
    End Sub
    Private Sub movimento_vale_abastecimento_emitido_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub
    Private Sub movimento_vale_abastecimento_emitido_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' One-time setup: audit entry, combo data sources, printer flags from the INI, and the
    ''' cash-integration lookup that IncluiMovimentoCaixa later depends on.
    ''' </summary>
    Private Sub movimento_vale_abastecimento_emitido_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lStrStdType As String
        Dim lSecao As String
        Dim lChave As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Call CentraForm(Me)
        Call GravaAuditoria(1, Me.Name, 1, "")

        'Cx
        lCxCodigoUsuario = gUsuario
        ' The flag stays False when the configuration entry is missing.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "CAIXA DE PISTA INDIVIDUAL") Then lCaixaIndividual = ConfiguracaoDiversa.Verdadeiro

        ' Data-bound combos. SelectedValue returns the Codigo column, which AtualizaTabela stores,
        ' while Text shows Nome.
        cboTipoMovimento.DataSource = TipoMovimento.MontaDS("SELECT Codigo, Nome FROM Tipo_Movimento ORDER BY Codigo").Tables("Tipo_Movimento").DefaultView
        cboTipoMovimento.DisplayMember = "Nome"
        cboTipoMovimento.ValueMember = "Codigo"

        ' Only employees of the current company are listed, ordered by name.
        cboFuncionario.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Funcionario").DefaultView
        cboFuncionario.DisplayMember = "Nome"
        cboFuncionario.ValueMember = "Codigo"

        cboDocumentoOrigem.DataSource = TipoDocumentoValeAbastecimento.MontaDS("SELECT Codigo, Nome FROM TipoDocumentoValeAbastecimento ORDER BY Nome").Tables("TipoDocumentoValeAbastecimento").DefaultView
        cboDocumentoOrigem.DisplayMember = "Nome"
        cboDocumentoOrigem.ValueMember = "Codigo"

        ' Both lists depend on the company configuration. Periods fall back to 4 entries, while
        ' islands stay empty if no configuration is found.
        Call PreencheCboPeriodo()
        Call PreencheCboIlha()

        lEcfInstalada = False

        ' The printer counts as installed only when the value is exactly "SIM".
        lSecao = "CUPOM FISCAL"
        lChave = "ECF Instalada"
        lStrStdType = ReadINI(lSecao, lChave, gNomeArquivoINI)
        If lStrStdType = "SIM" Then lEcfInstalada = True

        lImpBematech = False
        lImpQuick = False

        ' Reads key "Impressora Fiscal" of section "CUPOM FISCAL" (here lChave holds the section).
        ' "BEMATECH" or "QUICK" selects a driver. Any other value leaves both flags False, so no
        ' receipt is printed even with an installed printer.
        lChave = "CUPOM FISCAL"
        lSecao = "Impressora Fiscal"
        lStrStdType = ReadINI(lChave, lSecao, gNomeArquivoINI)
        If lStrStdType = "BEMATECH" Then
            lImpBematech = True
        ElseIf lStrStdType = "QUICK" Then
            lImpQuick = True
        End If

        ' The QUICK log file is set up only when that printer is both installed and selected.
        If lEcfInstalada Then
            If lImpQuick Then
                Call EcfQuickSetaArquivoLog()
                Call EcfQuickObtemNomeLog()
            End If
        End If
        'Cx
        If Not IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-EMITIDO") Then
            Dim lMens As String = "Não será possível integrar com o caixa!"
            MessageBox.Show(lMens, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Parses the cash-register request and runs one operation. Fields are taken by position: 2
    ''' operation, 3 date, 4 period, 5 cash movement type, 6 island, 7 voucher movement type, 8
    ''' standard entry code. The meaning of fields 9 and 10 depends on the operation.
    ''' </summary>
    Private Sub AjustaCaixaPista()
        Dim lMovimento As String
        Dim lString As String
        ' The request is copied locally and gString is cleared, so the later "Len(gString) > 0"
        ' test in the search button does not see this request.
        lString = gString
        lMovimento = RetiraString(2, lString)
        gString = ""
        ' Date and period are converted implicitly from text, which Option Strict Off allows. Text
        ' that is not a date raises an error here.
        lCxData = RetiraString(3, lString)
        lCxPeriodo = RetiraString(4, lString)
        lCxTipoMovimentoCaixa = Val(RetiraString(5, lString))
        lCxIlha = Val(RetiraString(6, lString))
        lCxTipoMovimento = Val(RetiraString(7, lString))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, lString))

        ' Seeds the key fields so the lookups below and Cancel use the caller's date.
        lData = lCxData
        lPeriodo = lCxPeriodo
        lIlha = lCxIlha

        ' Date, period, island and movement type come from the caller and cannot be changed on
        ' screen.
        txtDataEmissao.Enabled = False
        cboPeriodo.Enabled = False
        cboIlha.Enabled = False
        cboTipoMovimento.Enabled = False

        ' "Incluir" carries the user in field 9. "Alterar" and "Excluir" carry the voucher number
        ' in field 9 and the user in field 10. Any other operation leaves the form open with only
        ' the fields locked.
        If lMovimento = "Incluir" Then
            lCxCodigoUsuario = Val(RetiraString(9, lString))
            ' Opens a new entry. Because lCxPeriodo is now above zero, btnNovo_Click pre-fills
            ' date, period, island and movement type.
            btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf lMovimento = "Alterar" Then
            lCxNumeroVale = CLng(RetiraString(9, lString))
            lCxCodigoUsuario = Val(RetiraString(10, lString))
            If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lCxNumeroVale, lData) Then
                Call AtualizaTela()
            End If
            ' Edit mode is entered whether or not the lookup found the voucher.
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf lMovimento = "Excluir" Then
            lCxNumeroVale = CLng(RetiraString(9, lString))
            lCxCodigoUsuario = Val(RetiraString(10, lString))
            If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lCxNumeroVale, lData) Then
                Call AtualizaTela()
            End If
            ' With lCxPeriodo above zero, btnExcluir_Click closes the form itself after asking for
            ' confirmation.
            btnExcluir_Click(btnExcluir, New System.EventArgs())
            Call FinalizaProcessoCaixa()
        End If
    End Sub
    ''' <summary>
    ''' Browse-mode button layout: navigation visible, OK and Cancel hidden.
    ''' </summary>
    Private Sub AtivaBotoes()

        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
    End Sub
    ''' <summary>
    ''' Copies the controls into the voucher object ahead of Incluir or Alterar. The cash movement
    ''' number comes from lNumeroMovimentoCaixa, so IncluiMovimentoCaixa must run first.
    ''' </summary>
    Private Sub AtualizaTabela()
        MovValeAbastecimentoEmitido.Empresa = gEmpresa
        MovValeAbastecimentoEmitido.Data = CDate(txtDataEmissao.Text)
        ' Period and island are read differently: cboPeriodo is data-bound (SelectedValue), while
        ' cboIlha holds plain items, so its text is converted with Val.
        MovValeAbastecimentoEmitido.Periodo = CShort((cboPeriodo.SelectedValue))
        MovValeAbastecimentoEmitido.TipoMovimento = Val(cboTipoMovimento.SelectedValue)
        MovValeAbastecimentoEmitido.Numero = CInt(txtNumero.Text)
        MovValeAbastecimentoEmitido.Valor = fValidaValor(txtValor.Text)
        MovValeAbastecimentoEmitido.CodigoFuncionario = CInt(cboFuncionario.SelectedValue)
        MovValeAbastecimentoEmitido.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
        MovValeAbastecimentoEmitido.NumeroIlha = Val(cboIlha.Text)

        MovValeAbastecimentoEmitido.TipoDocumentoOrigem = Val(cboDocumentoOrigem.SelectedValue)
        MovValeAbastecimentoEmitido.NumeroDocumentoOrigem = txtNumeroOrigem.Text
        MovValeAbastecimentoEmitido.ValorDocumentoOrigem = fValidaValor(txtValorOrigem.Text)
        MovValeAbastecimentoEmitido.NomeEmitenteOrigem = txtEmitenteOrigem.Text
        MovValeAbastecimentoEmitido.NomeMotoristaOrigem = txtMotorista.Text
        MovValeAbastecimentoEmitido.NominalA = txtNominal.Text
        MovValeAbastecimentoEmitido.VeiculoOrigem = txtVeiculo.Text
        ' Plate stored as 7 characters: letters in positions 1 to 3, digits in 4 to 7. "ABC" and
        ' "1234" give "ABC1234". The Mid statement writes at most the given length, so longer
        ' input is cut, and shorter input leaves blanks (for example, "AB" gives "AB 1234").
        MovValeAbastecimentoEmitido.PlacaOrigem = Space(7)
        Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 1, 3) = txtPlacaLetra.Text
        Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 4, 4) = txtPlacaNumero.Text
    End Sub
    ''' <summary>
    ''' Shows the voucher object's current record, records its key in the private fields, and makes
    ''' the data group read-only.
    ''' </summary>
    Private Sub AtualizaTela()

        lData = MovValeAbastecimentoEmitido.Data
        lNumero = MovValeAbastecimentoEmitido.Numero
        lNumeroMovimentoCaixa = MovValeAbastecimentoEmitido.NumeroMovimentoCaixa
        lPeriodo = MovValeAbastecimentoEmitido.Periodo
        lIlha = MovValeAbastecimentoEmitido.NumeroIlha

        txtDataEmissao.Text = fMascaraData(MovValeAbastecimentoEmitido.Data)
        ' Combo items are numbers 1..n at indexes 0..n-1, so period 3 selects index 2. The same
        ' mapping applies to the island.
        cboPeriodo.SelectedIndex = CInt(MovValeAbastecimentoEmitido.Periodo) - 1
        cboTipoMovimento.SelectedValue = MovValeAbastecimentoEmitido.TipoMovimento
        cboIlha.SelectedIndex = CInt(MovValeAbastecimentoEmitido.NumeroIlha) - 1
        txtNumero.Text = FormatNumber(MovValeAbastecimentoEmitido.Numero, 0)
        txtValor.Text = FormatNumber(MovValeAbastecimentoEmitido.Valor, 2)
        txtCodigoFuncionario.Text = MovValeAbastecimentoEmitido.CodigoFuncionario
        cboFuncionario.SelectedValue = MovValeAbastecimentoEmitido.CodigoFuncionario

        cboDocumentoOrigem.SelectedValue = MovValeAbastecimentoEmitido.TipoDocumentoOrigem
        txtNumeroOrigem.Text = MovValeAbastecimentoEmitido.NumeroDocumentoOrigem
        txtValorOrigem.Text = FormatNumber(MovValeAbastecimentoEmitido.ValorDocumentoOrigem, 2)
        txtEmitenteOrigem.Text = MovValeAbastecimentoEmitido.NomeEmitenteOrigem
        txtMotorista.Text = MovValeAbastecimentoEmitido.NomeMotoristaOrigem
        txtNominal.Text = MovValeAbastecimentoEmitido.NominalA
        txtVeiculo.Text = MovValeAbastecimentoEmitido.VeiculoOrigem
        txtPlacaLetra.Text = Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 1, 3)
        txtPlacaNumero.Text = Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 4, 4)
        ' Taken from the combo after it has been positioned by code, so it reflects the listed
        ' name for that employee.
        lNomeFuncionario = cboFuncionario.Text

        grbDados.Enabled = False
        ' Re-applied on every display so the access-level restriction wins over any earlier
        ' AtivaBotoes.
        Call VerificaLiberacaoDigitacao()
    End Sub
    ''' <summary>
    ''' Hides navigation and disables every action. Callers then enable only the buttons their mode
    ''' needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub
    ''' <summary>
    ''' Deletes the cash entry linked to the current voucher. The lookup first keeps its original
    ''' typing date and time for a later re-insert during an alteration. Both callers discard the
    ''' result, so a failure surfaces only through the message box.
    ''' </summary>
    Private Function ExcluiMovimentoCaixa() As Boolean
        Dim lRetorno As Boolean = False
        If MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimentoCaixa) Then
            lCxDataDigitacao = MovCaixaPista.DataDigitacao
            lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
        End If
        If MovCaixaPista.Excluir(gEmpresa, lData, lNumeroMovimentoCaixa) Then
            lRetorno = True
        Else
            MessageBox.Show("Não foi excluído o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return lRetorno
    End Function
    ''' <summary>
    ''' Checks the typed number against received vouchers. It returns True when a received voucher
    ''' with the same number and date exists, or when a same-numbered one from another date is found
    ''' and the user answers No.
    ''' </summary>
    Private Function ExisteValeAbastecimentoRecebido() As Boolean
        Dim lMens As New StringBuilder
        Dim lExisteRegistro As Boolean
        Dim lNumeroRegistro As Integer
        Dim lCodigoFuncionario As Short
        ' LocalizarCodigoExistente gives how many received vouchers already use this number,
        ' whatever their date. The message below shows that count.
        lNumeroRegistro = MovValeAbastecimentoRecebido.LocalizarCodigoExistente(gEmpresa, Integer.Parse(txtNumero.Text))
        lExisteRegistro = False
        If MovValeAbastecimentoRecebido.LocalizarNumeroData(gEmpresa, Integer.Parse(txtNumero.Text), CDate(txtDataEmissao.Text)) Then
            lExisteRegistro = True
            MessageBox.Show("Já existe vale-abastecimento recebido nesta data com este número!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If lNumeroRegistro > 0 Then
                ' The warning only appears when the existing record is less than 365 days before
                ' the emission date. A record 10 days earlier gives 10 and prompts, while one 400
                ' days earlier gives 400 and passes silently. A later-dated record gives a
                ' negative difference and also prompts.
                If DateDiff(DateInterval.Day, MovValeAbastecimentoRecebido.Data, CDate(txtDataEmissao.Text)) < 365 Then
                    lMens.Append("Já existe ")
                    lMens.Append(FormatNumber(lNumeroRegistro, 0))
                    lMens.Append(" vale-abastecimento recebido com este número!")
                    lMens.Append(Chr(10))
                    lMens.Append(Chr(10))
                    lMens.Append("Data: ")
                    lMens.Append(FormatDateTime(MovValeAbastecimentoRecebido.Data, DateFormat.ShortDate))
                    lMens.Append(Chr(10))
                    lMens.Append("Período: ")
                    lMens.Append(MovValeAbastecimentoRecebido.Periodo)
                    lMens.Append(Chr(10))
                    lMens.Append("Tipo de Movimento: ")
                    lMens.Append(MovValeAbastecimentoRecebido.TipoMovimento)
                    lMens.Append(Chr(10))
                    lMens.Append("Número do Documento: ")
                    lMens.Append(FormatNumber(MovValeAbastecimentoRecebido.Numero, 0))
                    lMens.Append(Chr(10))
                    lMens.Append("Valor: ")
                    lMens.Append(FormatNumber(MovValeAbastecimentoRecebido.Valor, 2))
                    lCodigoFuncionario = CShort(MovValeAbastecimentoRecebido.CodigoFuncionario)
                    If Funcionario.LocalizarCodigo(gEmpresa, lCodigoFuncionario) Then
                        lMens.Append(Chr(10))
                        lMens.Append("Funcionário: ")
                        lMens.Append(Funcionario.Nome)
                    End If
                    lMens.Append(Chr(10))
                    lMens.Append(Chr(10))
                    lMens.Append("Deseja realmente incluir?")
                    ' No is the default button, so pressing Enter treats the number as a
                    ' duplicate.
                    If MessageBox.Show(lMens.ToString, "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                        lExisteRegistro = True
                    End If
                End If
            End If
        End If
        Return lExisteRegistro
    End Function
    ''' <summary>
    ''' Runs when the form closes: audit entry, cash-process finalization, release of the voucher
    ''' and employee objects, and clearing of the shared open-form flag.
    ''' </summary>
    Private Sub Finaliza()

        Call GravaAuditoria(1, Me.Name, 11, "")
        Call FinalizaProcessoCaixa()

        Configuracao = Nothing
        Funcionario = Nothing
        MovValeAbastecimentoEmitido = Nothing
        MovValeAbastecimentoRecebido = Nothing

        gFormAberto = False
    End Sub
    ''' <summary>
    ''' Builds a two-part receipt in lTexto from the on-screen values and sends it to the configured
    ''' fiscal printer as a non-fiscal (gerencial) report. The first part is the cash copy with
    ''' signature lines; the second is the customer copy with blanks to fill in.
    ''' </summary>
    Private Sub ImprimeValeAbastecimento()
        Dim lContador As Short

        For lContador = 0 To 59
            lTexto(lContador) = ""
        Next
        lContador = 0

        ' Lines are 48 characters wide plus CR LF. This header is 7 spaces, 34 characters of title
        ' and 7 spaces.
        lTexto(lContador) = "       VALE ABASTECIMENTO EMITIDO (CAIXA)       " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Numero: " & txtNumero.Text & "      VALOR EM HAVER : " & txtValor.Text & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Doc.Origem: " & Trim(cboDocumentoOrigem.Text) & " No: " & Trim(txtNumeroOrigem.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Valor do Documento de Origem : " & Trim(txtValorOrigem.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        ' The label is 9 characters, so cutting the emitter name at 39 keeps the line at 48.
        ' "Favorecido: " is 12 characters plus 36 for the name.
        lTexto(lContador) = "Emiente: " & Mid(txtEmitenteOrigem.Text, 1, 39) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Favorecido: " & Mid(txtNominal.Text, 1, 36) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Veiculo: " & Trim(txtVeiculo.Text) & " Placa:" & txtPlacaLetra.Text & "-" & txtPlacaNumero.Text & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Ass.Motorista:__________________________________" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = txtMotorista.Text & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Ass.Funcionario:________________________________" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = Trim(cboFuncionario.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "------------------------------------------------" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "                  cortar  aqui                  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "------------------------------------------------" & Chr(13) & Chr(10)

        ' The customer copy starts at index 16, after the cut line at 15.
        lContador = lContador + 1

        lTexto(lContador) = "      VALE ABASTECIMENTO RECEBIDO (CLIENTE)     " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Numero: " & txtNumero.Text & "      VALOR EM HAVER : " & txtValor.Text & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Doc.Origem: " & Trim(cboDocumentoOrigem.Text) & " No: " & Trim(txtNumeroOrigem.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Valor do Documento de Origem : " & Trim(txtValorOrigem.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Emiente: " & Mid(txtEmitenteOrigem.Text, 1, 39) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Favorecido: " & Mid(txtNominal.Text, 1, 36) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Ass.Funcionario:________________________________" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = Trim(cboFuncionario.Text) & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Nome Motorista:_________________________________" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "Ass.Motorista:__________________________________" & Chr(13) & Chr(10)
        lContador = lContador + 1
        lTexto(lContador) = "  " & Chr(13) & Chr(10)
        lContador = lContador + 1
        ' The last line is index 29, so the receipt has exactly 30 lines, matching the count
        ' passed to LoopImprimeGerencial.
        lTexto(lContador) = "Veiculo:____________________ Placa:______-______" & Chr(13) & Chr(10)

        Try
            If lEcfInstalada Then
                If lImpBematech Then
                    ' Bematech: open gerencial report 1, print the 30 lines, close.
                    lBematechFiscal.OperacaoNaoFiscal.AbrirGerencial(1)
                    Call LoopImprimeGerencial(30)
                    lBematechFiscal.OperacaoNaoFiscal.Relatorio.Fechar()
                ElseIf lImpQuick Then
                    ' QUICK needs three steps in order: define, open, then close after printing. A
                    ' failure at each step shows its own message and skips the rest.
                    If EcfQuickDefineGerencial(0, "Gerencial") Then
                        If EcfQuickAbreGerencial(0, "Gerencial") Then
                            Call LoopImprimeGerencial(30)
                            If EcfQuickEnbradeZacumento("", "Exemplo Sistemas") Then
                            Else
                                MessageBox.Show("Erro ao fechar relatorio gerencial.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            MessageBox.Show("Erro ao abrir relatorio gerencial.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Erro ao definir relatorio gerencial.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As FiscalException
            ' Only FiscalException is caught here. Any other exception goes up to the caller.
            MessageBox.Show("Erro na rotina: ImprimeValeAbastecimento: " & ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Function LoopImprimeGerencial(ByVal pQtdLinha As Short) As Boolean
        Dim lLinha As Short
        Try
            If lImpBematech Then
                For lLinha = 0 To pQtdLinha - 1
                    lBematechFiscal.OperacaoNaoFiscal.Relatorio.Imprimir(lTexto(lLinha))
                Next lLinha
            ElseIf lImpQuick Then
                For lLinha = 0 To pQtdLinha - 1
                    If Not ImprimeGerencialQuick(lTexto(lLinha)) Then Exit For
                Next lLinha
            End If
        Catch ex As Exception
            MessageBox.Show("Erro na rotina: LoopImprimeGerencial: " & Err.Description, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the QUICK print call reports success. Errors show a message and leave
    ''' the result False.
    ''' </summary>
    Private Function ImprimeGerencialQuick(ByVal pTexto As String) As Boolean
        Try
            ImprimeGerencialQuick = False
            If EcfQuickImprimeTexto(pTexto) Then ImprimeGerencialQuick = True
        Catch ex As Exception
            MessageBox.Show("Erro na rotina: ImprimeGerencialQuick: " & Err.Description, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Enters insert mode and proposes the next document number.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        Call DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        ' "1" is kept when no source below gives a number.
        txtNumero.Text = "1"

        Try
            If lEcfInstalada Then
                If lImpBematech Then
                    ' The printer's next coupon number, padded to at least three digits by "#000":
                    ' counter 41 gives "042", and 1234 gives "1235". QUICK reads its COO register
                    ' for the same purpose.
                    txtNumero.Text = Format(lBematechFiscal.Informacao.NumeroCupom + 1, "#000").ToString
                ElseIf lImpQuick Then
                    txtNumero.Text = Format(CObj(CType(EcfQuickLeRegistrador("COO", "Long", 5), Long) + 1), "#000").ToString
                End If
            Else
                ' Without a printer, the company's last voucher number plus one is proposed. This
                ' lookup moves the voucher object's current record to that last voucher.
                If MovValeAbastecimentoEmitido.LocalizarUltimo(gEmpresa) Then
                    txtNumero.Text = Format(MovValeAbastecimentoEmitido.Numero + 1, "#000")
                End If
            End If
        Catch ex As FiscalException
            MessageBox.Show("Erro na rotina: Inclui: " & ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the cash-register entry for the voucher on screen, reading every value from the
    ''' controls, not from the voucher object. It returns True and stores the new movement number in
    ''' lNumeroMovimentoCaixa only when Incluir succeeds.
    ''' </summary>
    Public Function IncluiMovimentoCaixa() As Boolean
        Dim lMsg As String
        Dim lRetorno As Boolean

        lRetorno = False

        ' Complement text, for example "TM:2 P:3 POR " followed by the employee name, cut to 50
        ' characters below.
        lMsg = "TM:" & CStr(Val(cboTipoMovimento.SelectedValue)) & " P:" & CStr(Val(cboPeriodo.Text)) & " POR " & cboFuncionario.Text
        With MovCaixaPista
            .Empresa = gEmpresa
            .Data = CDate(txtDataEmissao.Text)
            ' Set to 1 before Incluir. After success, the value is read back from the object as
            ' the movement number stored with the voucher.
            .NumeroMovimento = 1
            .Valor = fValidaValor(txtValor.Text)
            .NumeroDocumento = txtNumero.Text
            ' These three come from the integration entry that Load looked up by name.
            .CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
            .Complemento = Mid(lMsg, 1, 50)
            .NumeroContaDebito = IntegracaoCaixa.ContaDebito
            .NumeroContaCredito = IntegracaoCaixa.ContaCredito
            .TipoMovimento = lCxTipoMovimentoCaixa
            .CodigoUsuario = lCxCodigoUsuario
            .Periodo = Val(cboPeriodo.Text)
            .NumeroIlha = Val(cboIlha.Text)
            ' Internal tag of the form "VLABE|@|2|@|123|@|": movement type and document number
            ' between "|@|" separators.
            .DadosInterno = "VLABE|@|" & Val(cboTipoMovimento.SelectedValue) & "|@|" & txtNumero.Text & "|@|"
            .CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao

            ' A new entry gets the current date and time as typing time and a zero-time alteration
            ' stamp. In alteration mode (lOpcao 2), the typing stamp captured by
            ' ExcluiMovimentoCaixa is kept and now becomes the alteration stamp.
            If lOpcao <> 2 Then
                .DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                .HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                .DataAlteracao = CDate("00:00:00")
                .HoraAlteracao = CDate("00:00:00")
            Else
                .DataDigitacao = lCxDataDigitacao
                .HoraDigitacao = lCxHoraDigitacao
                .DataAlteracao = CDate(Format(Now, "dd/MM/yyyy"))
                .HoraAlteracao = CDate(Format(Now, "HH:mm:ss"))
            End If
            If .Incluir() Then
                lNumeroMovimentoCaixa = .NumeroMovimento
                lRetorno = True
            End If
        End With
        Return lRetorno
    End Function
    ''' <summary>
    ''' Blanks every field. The combos get index -1 so that ValidaCampos sees them as unselected.
    ''' </summary>
    Private Sub LimpaTela()

        txtDataEmissao.Text = ""
        cboPeriodo.SelectedIndex = -1
        cboPeriodo.Text = ""
        cboTipoMovimento.SelectedIndex = -1
        cboTipoMovimento.Text = ""
        cboIlha.SelectedIndex = -1
        cboIlha.Text = ""
        txtNumero.Text = ""
        txtValor.Text = ""
        txtCodigoFuncionario.Text = ""
        cboFuncionario.SelectedIndex = -1
        cboFuncionario.Text = ""

        cboDocumentoOrigem.SelectedValue = -1
        cboDocumentoOrigem.SelectedIndex = -1
        cboDocumentoOrigem.Text = ""
        txtNumeroOrigem.Text = ""
        txtValorOrigem.Text = ""
        txtEmitenteOrigem.Text = ""
        txtMotorista.Text = ""
        txtNominal.Text = ""
        txtVeiculo.Text = ""
        txtPlacaLetra.Text = ""
        txtPlacaNumero.Text = ""

    End Sub
    ''' <summary>
    ''' Lists islands 1 to QuantidadeIlha from the company configuration. The list is empty when no
    ''' configuration is found, which makes ValidaCampos reject every save.
    ''' </summary>
    Private Sub PreencheCboIlha()
        Dim lIlha As Integer
        cboIlha.Items.Clear()
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            For lIlha = 1 To Configuracao.QuantidadeIlha
                ' Display text and item data are the same number, which is why AtualizaTabela can
                ' use Val(cboIlha.Text).
                cboIlha.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(lIlha), lIlha))
            Next lIlha
        End If

    End Sub
    ''' <summary>
    ''' Lists periods 1..n as Divisions items bound to the combo, with n taken from the
    ''' configuration or 4 by default.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim lQtdPeriodo As Integer
        Dim i As Integer
        Dim lArray As System.Collections.ArrayList
        lQtdPeriodo = 4

        lArray = New System.Collections.ArrayList

        If Configuracao.LocalizarCodigo(gEmpresa) Then
            lQtdPeriodo = Configuracao.QuantidadePeriodos
        End If

        cboPeriodo.Items.Clear()

        With lArray
            For i = 1 To lQtdPeriodo
                .Add(New Divisions(i.ToString, i))
            Next
        End With

        ' populate combobox with ArrayList
        cboPeriodo.DataSource = lArray
        cboPeriodo.DisplayMember = "getName"
        cboPeriodo.ValueMember = "getId"
    End Sub
    ''' <summary>
    ''' Batch routine: for every voucher dated on or after the fixed start date, it creates a cash
    ''' entry and writes the new movement number back into the voucher. Records before that date are
    ''' skipped, and errors are reported per record without stopping the loop.
    ''' </summary>
    Private Sub ProcessaValeAbastecimentoEmitido()

        Dim lDataInicial As Date = CDate("01/10/2004")

        If MovValeAbastecimentoEmitido.LocalizarPrimeiro Then
            If MovValeAbastecimentoEmitido.Data >= lDataInicial Then
                ' AtualizaTela must come first: IncluiMovimentoCaixa reads the controls, and
                ' Alterar is keyed by the lNumero and lData that AtualizaTela sets.
                Call AtualizaTela()
                If Not IncluiMovimentoCaixa() Then
                    Call MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MovValeAbastecimentoEmitido.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
                    If Not MovValeAbastecimentoEmitido.Alterar(gEmpresa, lNumero, lData) Then
                        Call MessageBox.Show("Erro ao alterar vale abastecimento emitido!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If

            ' Same processing for the remaining records, in the voucher object's navigation order.
            While MovValeAbastecimentoEmitido.LocalizarProximo

                If MovValeAbastecimentoEmitido.Data >= lDataInicial Then
                    Call AtualizaTela()
                    If Not IncluiMovimentoCaixa() Then
                        Call MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MovValeAbastecimentoEmitido.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
                        If Not MovValeAbastecimentoEmitido.Alterar(gEmpresa, lNumero, lData) Then
                            Call MessageBox.Show("Erro ao alterar vale abastecimento emitido.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            End While
        Else
            Call MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Shown even when no records were found.
        Call MessageBox.Show("Processamento Concluído!")

    End Sub
    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing its message and
    ''' focusing that control. Returns -1 when everything passes and 0 otherwise, so "If
    ''' ValidaCampos()" treats -1 as True.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0
        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data válida.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf cboPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodo.Focus()
        ElseIf cboTipoMovimento.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMovimento.Focus()
        ElseIf cboIlha.SelectedIndex = -1 Then
            MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboIlha.Focus()
        ElseIf CInt(txtNumero.Text) = 0 Then
            MessageBox.Show("Informe o número do documento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumero.Focus()
        ElseIf fValidaValor(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o valor.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()

        ElseIf Not cboDocumentoOrigem.SelectedValue > 0 Then
            MessageBox.Show("Selecione um tipo de documento de origem.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboDocumentoOrigem.Focus()
        ElseIf txtNumeroOrigem.Text = "" Then
            MessageBox.Show("Informe o número do documento de origem.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroOrigem.Focus()
        ElseIf fValidaValor(txtValorOrigem.Text) <= 0 Then
            MessageBox.Show("Informe o valor do documento de origem.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorOrigem.Focus()
        ElseIf fValidaValor(txtValorOrigem.Text) < fValidaValor(txtValor.Text) Then
            MessageBox.Show("O valor do documento de origem deve ser maior ou igual a " & txtValor.Text & ".", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorOrigem.Focus()
        ElseIf txtEmitenteOrigem.Text = "" Then
            MessageBox.Show("Informe o nome do emitente do documento de origem.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtEmitenteOrigem.Focus()
        ElseIf txtMotorista.Text = "" Then
            MessageBox.Show("Informe o nome do motorista.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMotorista.Focus()
        ElseIf txtNominal.Text = "" Then
            MessageBox.Show("Informe o nome do favorecido.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNominal.Focus()
        ElseIf txtVeiculo.Text = "" Then
            MessageBox.Show("Informe o nome do veículo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVeiculo.Focus()
        ElseIf Trim(txtPlacaLetra.Text) = "" Then
            MessageBox.Show("Informe as letras da placa do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaLetra.Focus()
        ElseIf Trim(txtPlacaLetra.Text).Length < 3 Then
            MessageBox.Show("A placa do veículo deve ter 3 letras.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaLetra.Focus()
        ElseIf Trim(txtPlacaNumero.Text) = "" Then
            MessageBox.Show("Informe os números da placa do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaNumero.Focus()
        ElseIf Trim(txtPlacaNumero.Text).Length < 4 Then
            MessageBox.Show("A placa do veículo deve ter 4 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaNumero.Focus()
        Else
            ValidaCampos = -1
        End If
    End Function
    ''' <summary>
    ''' Users above access level 4 can view but not alter or delete.
    ''' </summary>
    Private Sub VerificaLiberacaoDigitacao()
        If gNivelAcesso > 4 Then
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
        Else
            btnAlterar.Enabled = True
            btnExcluir.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Enters alteration mode. The original key stays in lNumero and lData until the save succeeds.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        Call DesativaBotoes()
        ' The Alterar button stays visible but disabled while editing.
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtDataEmissao.Focus()
    End Sub
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        Call GravaAuditoria(1, Me.Name, 13, "")


        ' LocalizarAnterior moves from the voucher object's current record, which AtualizaTela
        ' then shows.
        If MovValeAbastecimentoEmitido.LocalizarAnterior() Then
            Call AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' From the cash register, Cancel just closes the form. Otherwise it reloads the record whose
    ''' key was last stored and returns to browse mode, or to the empty state if that record no
    ''' longer exists.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")

        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else
            Call LimpaTela()
            lOpcao = 0
            If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lNumero, lData) Then
                Call AtivaBotoes()
                Call AtualizaTela()
                btnAlterar.Focus()
            Else
                Call DesativaBotoes()
                btnNovo.Enabled = True
                btnSair.Enabled = True
                btnNovo.Focus()
            End If
        End If
    End Sub
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        Call GravaAuditoria(1, Me.Name, 4, "")
        ' Nothing is deleted unless a document number is shown.
        If Val(txtNumero.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The deleted values are audited before the deletion is attempted.
                Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataEmissao.Text & " Per:" & cboPeriodo.Text & " Ilha:" & cboIlha.Text & " Num:" & txtNumero.Text & " Vlr:" & txtValor.Text)
                ' The voucher is keyed by the values shown on screen. The cash entry is then
                ' deleted by lData and lNumeroMovimentoCaixa, which were set by the last
                ' AtualizaTela.
                If MovValeAbastecimentoEmitido.Excluir(gEmpresa, CInt(txtNumero.Text), CDate(txtDataEmissao.Text)) Then
                    Call ExcluiMovimentoCaixa()
                    Call LimpaTela()
                    ' After deletion, the last voucher is shown. With none left, only Novo and
                    ' Sair are enabled.
                    If MovValeAbastecimentoEmitido.LocalizarUltimo(gEmpresa) Then
                        Call AtualizaTela()
                    Else
                        Call DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

        ' From the cash register, the form closes after Excluir whatever the user answered.
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Clears the screen, enters insert mode and opens the data group for typing.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        Call GravaAuditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        grbDados.Enabled = True
        txtDataEmissao.Focus()
        ' From the cash register, date, period, island and movement type are copied from the
        ' caller's values, using the same value-minus-one index mapping as AtualizaTela.
        If lCxPeriodo > 0 Then
            txtDataEmissao.Text = Format(lCxData, "dd/MM/yyyy")
            cboPeriodo.SelectedIndex = lCxPeriodo - 1
            cboIlha.SelectedIndex = lCxIlha - 1
            cboTipoMovimento.SelectedValue = lCxTipoMovimento
            ' With a fiscal printer, the number comes from the printer counter and cannot be
            ' typed, so focus goes straight to the value.
            If lEcfInstalada Then
                txtNumero.Enabled = False
                txtValor.Focus()
            Else
                txtNumero.Enabled = True
                txtNumero.Focus()
            End If
        End If
    End Sub
    Private Sub btnNovo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnNovo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Character code 16 on the Novo button starts the batch cash-integration routine.
        If KeyAscii = 16 Then
            MessageBox.Show("PROCESSAMENTO")
            Call ProcessaValeAbastecimentoEmitido()
        End If
    End Sub
    ''' <summary>
    ''' Saves the voucher. Insert creates the cash entry first, then the voucher carrying that
    ''' entry's number. Alteration deletes the old cash entry, creates a new one, then rewrites the
    ''' voucher. Only a full success resets lOpcao to 0, which lets the Finally block reload, print
    ''' and continue the cash-register flow.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Dim lEcfImprimiuTexto As Boolean = False
        If ValidaCampos() Then
            Try
                AtivaBotoes()
                If lOpcao = 1 Then
                    Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataEmissao.Text & " Per:" & cboPeriodo.Text & " Ilha:" & cboIlha.Text & " Num:" & txtNumero.Text & " Vlr:" & txtValor.Text & " Resp:" & cboFuncionario.Text)
                    ' If the cash entry fails, the voucher is not written.
                    If IncluiMovimentoCaixa() Then
                        Call AtualizaTabela()
                        If MovValeAbastecimentoEmitido.Incluir Then
                            lData = CDate(txtDataEmissao.Text)
                            lNumero = CInt(txtNumero.Text)
                            ' Printing is requested only after a successful insert with a printer
                            ' installed. Alterations never print.
                            If lEcfInstalada Then lEcfImprimiuTexto = True
                            lOpcao = 0
                        Else
                            MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        Call MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ElseIf lOpcao = 2 Then

                    ' Two audit lines: the old values from the private fields and the object, then
                    ' the new values from the controls.
                    Call GravaAuditoria(1, Me.Name, 10, "De: Dt:" & lData & " Per:" & lPeriodo & " Ilha:" & lIlha & " Num:" & lNumero & " Vlr:" & MovValeAbastecimentoEmitido.Valor & " Resp:" & lNomeFuncionario)
                    Call GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & txtDataEmissao.Text & " Per:" & cboPeriodo.Text & " Ilha:" & cboIlha.Text & " Num:" & txtNumero.Text & " Vlr:" & txtValor.Text & " Resp:" & cboFuncionario.Text)
                    ' Deleting first captures the original typing stamp, which
                    ' IncluiMovimentoCaixa reuses because lOpcao is 2.
                    Call ExcluiMovimentoCaixa()
                    If IncluiMovimentoCaixa() Then
                        Call AtualizaTabela()
                        ' The voucher is rewritten by its old key, so a changed number or date
                        ' still updates the same record. The key fields then take the new values.
                        If MovValeAbastecimentoEmitido.Alterar(gEmpresa, lNumero, lData) Then
                            lData = CDate(txtDataEmissao.Text)
                            lNumero = CInt(txtNumero.Text)
                            lOpcao = 0
                        Else
                            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        Call MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If


            Catch
                ' Shows the text of the current runtime error and leaves lOpcao unchanged.
                Call MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs even after an error. Only a completed save (lOpcao 0) reloads the saved
                ' voucher.
                If lOpcao = 0 Then
                    If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lNumero, lData) Then
                        AtualizaTela()
                        ' The receipt is printed after the reload, so it shows the saved,
                        ' formatted values.
                        If lEcfImprimiuTexto Then ImprimeValeAbastecimento()
                        ' From the cash register, the form closes after a printed insert.
                        ' Otherwise it starts another new entry.
                        If lCxPeriodo > 0 Then
                            If lEcfImprimiuTexto Then
                                btnSair_Click(btnSair, New System.EventArgs)
                            Else
                                btnNovo_Click(btnNovo, New System.EventArgs)
                            End If
                        End If
                    End If
                    btnNovo.Focus()
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the search dialog modally. On return, a non-empty gString carries the chosen date in
    ''' field 1 and number in field 2. An empty one leaves the current record as it was.
    ''' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        Call GravaAuditoria(1, Me.Name, 5, "")
        Dim FormConsulta As New consulta_vale_abastecimento_emitido
        FormConsulta.ShowDialog()
        If Len(gString) > 0 Then
            lData = CDate(RetiraGString(1))
            lNumero = CInt(RetiraGString(2))
            If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lNumero, lData) Then
                AtualizaTela()
            End If
        End If
    End Sub
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        Call GravaAuditoria(1, Me.Name, 12, "")
        ' Moves the voucher object to its first record and shows it.
        If MovValeAbastecimentoEmitido.LocalizarPrimeiro() Then
            Call AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        Call GravaAuditoria(1, Me.Name, 14, "")
        ' Advances from the voucher object's current record. At the end, focus moves to the
        ' Previous button.
        If MovValeAbastecimentoEmitido.LocalizarProximo() Then
            Call AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        ' Shows the company's last voucher.
        If MovValeAbastecimentoEmitido.LocalizarUltimo(gEmpresa) Then
            Call AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Enter (13) moves focus to the next field without being typed. Across the form the order is
    ''' date, period, movement type, island, number, value, employee code, employee, source document
    ''' type, source number, source value, emitter, driver, payee, vehicle, plate letters, plate
    ''' digits, then OK.
    ''' </summary>
    Private Sub cboFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboDocumentoOrigem.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A typed name that matches no list entry is looked up by name. When found, the combo is
    ''' positioned on that employee's code.
    ''' </summary>
    Private Sub cboFuncionario_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFuncionario.Leave
        If cboFuncionario.SelectedIndex = -1 And Not cboFuncionario.Text = "" Then
            If Funcionario.LocalizarNome(gEmpresa, cboFuncionario.Text) Then
                cboFuncionario.SelectedValue = Funcionario.Codigo
            End If
        End If

        If cboFuncionario.SelectedIndex = -1 Then
        Else
            ' The employee code box is kept in step with the selected employee.
            txtCodigoFuncionario.Text = Int32.Parse(cboFuncionario.SelectedValue)
        End If

    End Sub
    Private Sub cboIlha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIlha.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumero.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cboPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoMovimento.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cboTipoMovimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoMovimento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboIlha.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboDocumentoOrigem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDocumentoOrigem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroOrigem.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCodigoFuncionario_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoFuncionario.Enter
        txtCodigoFuncionario.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter moves on. ValidaInteiro may also clear the key, and any key ending at zero is marked
    ''' handled so it is not typed.
    ''' </summary>
    Private Sub txtCodigoFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoFuncionario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFuncionario.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A typed code must exist for the company. It then selects the matching employee. Otherwise
    ''' focus returns here after a warning.
    ''' </summary>
    Private Sub txtCodigoFuncionario_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoFuncionario.Leave
        If Not txtCodigoFuncionario.Text.Trim = "" Then
            If Funcionario.LocalizarCodigo(gEmpresa, CInt(txtCodigoFuncionario.Text)) Then
                cboFuncionario.SelectedValue = CShort(txtCodigoFuncionario.Text)
                cboDocumentoOrigem.Focus()
            Else
                MessageBox.Show("Funcionario não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigoFuncionario.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The date is unmasked for editing and the first 4 characters are pre-selected. Leave masks it
    ''' again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodo.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub
    Private Sub txtEmitenteOrigem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmitenteOrigem.Enter
        txtEmitenteOrigem.SelectAll()
    End Sub
    Private Sub txtEmitenteOrigem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmitenteOrigem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtMotorista.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only while inserting: an entered emitter is copied into the driver and payee fields when
    ''' they are still empty.
    ''' </summary>
    Private Sub txtEmitenteOrigem_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmitenteOrigem.Leave
        If lOpcao = 1 And Not txtEmitenteOrigem.Text = "" Then
            If txtMotorista.Text = "" Then
                txtMotorista.Text = txtEmitenteOrigem.Text
            End If
            If txtNominal.Text = "" Then
                txtNominal.Text = txtEmitenteOrigem.Text
            End If
        End If
    End Sub

    Private Sub txtMotorista_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMotorista.Enter
        txtMotorista.SelectAll()
    End Sub
    Private Sub txtMotorista_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMotorista.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNominal.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNominal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNominal.Enter
        txtNominal.SelectAll()
    End Sub
    Private Sub txtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtVeiculo.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Enter
        txtNumero.SelectAll()
    End Sub

    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValor.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' While inserting, warns when the typed number is already used. An emitted voucher with the
    ''' same number and date is always reported, and a same-numbered one within 365 days asks for
    ''' confirmation; received vouchers are checked the same way. These checks only move focus back
    ''' here and do not stop a later save.
    ''' </summary>
    Private Sub txtNumero_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Leave
        Dim lMens As New StringBuilder
        Dim lNumeroRegistro As Integer
        Dim lCodigoFuncionario As Short
        If lOpcao = 1 And Not txtNumero.Text.Trim = "" Then
            lNumeroRegistro = MovValeAbastecimentoEmitido.LocalizarCodigoExistente(gEmpresa, Integer.Parse(txtNumero.Text))
            ' The same number on the same date counts as a definite duplicate.
            If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, Integer.Parse(txtNumero.Text), CDate(txtDataEmissao.Text)) Then
                MessageBox.Show("Já existe vale-abastecimento emitido nesta data com este número!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumero.Focus()
            Else
                If lNumeroRegistro > 0 Then
                    ' Same 365-day window as ExisteValeAbastecimentoRecebido: an existing voucher
                    ' 30 days earlier prompts, one 500 days earlier does not.
                    If DateDiff(DateInterval.Day, MovValeAbastecimentoEmitido.Data, CDate(txtDataEmissao.Text)) < 365 Then
                        lMens.Append("Já existe ")
                        lMens.Append(FormatNumber(lNumeroRegistro, 0))
                        lMens.Append(" vale-abastecimento emitido com este número!")
                        lMens.Append(Chr(10))
                        lMens.Append(Chr(10))
                        lMens.Append("Data: ")
                        lMens.Append(FormatDateTime(MovValeAbastecimentoEmitido.Data, DateFormat.ShortDate))
                        lMens.Append(Chr(10))
                        lMens.Append("Período: ")
                        lMens.Append(MovValeAbastecimentoEmitido.Periodo)
                        lMens.Append(Chr(10))
                        lMens.Append("Tipo de Movimento: ")
                        lMens.Append(MovValeAbastecimentoEmitido.TipoMovimento)
                        lMens.Append(Chr(10))
                        lMens.Append("Número do Documento: ")
                        lMens.Append(FormatNumber(MovValeAbastecimentoEmitido.Numero, 0))
                        lMens.Append(Chr(10))
                        lMens.Append("Valor: ")
                        lMens.Append(FormatNumber(MovValeAbastecimentoEmitido.Valor, 2))
                        lCodigoFuncionario = CShort(MovValeAbastecimentoEmitido.CodigoFuncionario)
                        If Funcionario.LocalizarCodigo(gEmpresa, lCodigoFuncionario) Then
                            lMens.Append(Chr(10))
                            lMens.Append("Funcionário: ")
                            lMens.Append(Funcionario.Nome)
                        End If
                        lMens.Append(Chr(10))
                        lMens.Append(Chr(10))
                        lMens.Append("Deseja realmente incluir?")
                        If MessageBox.Show(lMens.ToString, "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                            txtNumero.Focus()
                        End If
                    End If
                End If
            End If
            ' Received vouchers are checked even after the emitted-voucher warning.
            If ExisteValeAbastecimentoRecebido() Then
                txtNumero.Focus()
            End If
        End If
    End Sub
    Private Sub txtNumeroOrigem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroOrigem.Enter
        txtNumeroOrigem.SelectAll()
    End Sub
    Private Sub txtNumeroOrigem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroOrigem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorOrigem.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Enter
        txtValor.SelectAll()
    End Sub
    ''' <summary>
    ''' ValidaValor filters the keys typed into the value field. Enter moves on to the employee
    ''' code.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoFuncionario.Focus()
        End If
        Call ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The value is reformatted to two decimal places when the field is left non-empty.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Leave
        If Not txtValor.Text.Trim = "" Then
            txtValor.Text = FormatNumber(txtValor.Text, 2)
        End If
    End Sub
    Private Sub txtValorOrigem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorOrigem.Enter
        txtValorOrigem.SelectAll()
    End Sub
    Private Sub txtValorOrigem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorOrigem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtEmitenteOrigem.Focus()
        End If
        Call ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtValorOrigem_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorOrigem.Leave
        If Not txtValorOrigem.Text.Trim = "" Then
            txtValorOrigem.Text = FormatNumber(txtValorOrigem.Text, 2)
        End If
    End Sub
    Private Sub txtVeiculo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVeiculo.Enter
        txtVeiculo.SelectAll()
    End Sub
    Private Sub txtVeiculo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVeiculo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPlacaLetra.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtPlacaLetra_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlacaLetra.Enter
        txtPlacaLetra.SelectAll()
    End Sub
    ''' <summary>
    ''' ValidaLetraMaiuscula filters the letter part of the plate. The digit part below uses
    ''' ValidaInteiro.
    ''' </summary>
    Private Sub txtPlacaLetra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaLetra.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPlacaNumero.Focus()
        End If
        Call ValidaLetraMaiuscula(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtPlacaNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlacaNumero.Enter
        txtPlacaNumero.SelectAll()
    End Sub
    Private Sub txtPlacaNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaNumero.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' The last field hands focus to OK.
            btnOk.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Name and id pair used as a bound combo item. Binding reads the property names getName and
    ''' getId, so renaming them would break the period combo.
    ''' </summary>
    Protected Structure Divisions
        Private divName As String
        Private divId As Integer

        Public Sub New(ByVal name As String, ByVal id As Integer)
            Me.divName = name
            Me.divId = id
        End Sub

        Public ReadOnly Property getName() As String
            Get
                Return Me.divName
            End Get
        End Property

        Public ReadOnly Property getId() As Integer
            Get
                Return Me.divId
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Hands every key pressed on the form to the shared function-key handler together with the OK
    ''' and exit buttons.
    ''' </summary>
    Private Sub movimento_vale_abastecimento_emitido_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
