' Records an advance credit received from a client and keeps three stores in step: the credit
' record in MovimentoCreditoAntecipado, one cash entry in MovimentoFinanceiro, and, when a
' per-voucher value is given, one MovimentoDocumentoEmissao row per number in a voucher range. At
' load the form either browses records or, when called from the cash screen, reads an action from
' gString in AjustaCaixaPista and runs the new, change or delete handler at once. lOpcao holds the
' mode: 0 to browse, 1 to insert, 2 to change. AtualizaTela records the key, the cash entry number
' and the voucher range of the shown record. Saving and deleting use those values, so AtualizaTela
' must run before either. AtualizaTabela copies the text boxes into the credit object, and it must
' run before Incluir or Alterar.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class MovimentoRecebimentoCreditoAntecipado
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Load sets this back to 0 on both branches. While it is nonzero at load, the initial
	''' positioning is skipped for that one load. No code in this class gives it any other value.
	''' </summary>
	Private lFlagCadastro As Short
	''' <summary>
	''' Mode flag read by the Leave handlers, by txtNumero_Leave and by IncluiMovimentoFinanceiro.
	''' The combo Leave handlers act only while it is above 0, and the duplicate check runs only
	''' when it is 1. IncluiMovimentoFinanceiro uses it to choose new or kept typing stamps.
	''' </summary>
	Private lOpcao As Short
	''' <summary>
	''' lData, lCodigoCliente and lNumeroDocumento are the key of the shown record. The cancel
	''' handler and cmd_ok's Finally block reload by this key. During a change it is still the old
	''' key, which Alterar receives.
	''' </summary>
	Private lData As Date
	Private lCodigoCliente As Integer
	Private lNumeroDocumento As Integer
	''' <summary>
	''' The value before a change, used only in the "De:" audit line of cmd_ok_Click.
	''' </summary>
	Private lValor As Decimal
	''' <summary>
	''' Starts at 0, so the first load always finds it different from gEmpresa. Load then stores the
	''' company it positioned for.
	''' </summary>
	Private lEmpresa As Short
    ''' <summary>
    ''' Number of the cash entry tied to the shown record. A change deletes this entry and a delete
    ''' removes it. It is 0 when AtualizaTela finds no match.
    ''' </summary>
    Private lNumeroMovimentoFinanceiro As Integer
	Private lCxData As Date
	''' <summary>
	''' Starts at 1 and is never reassigned in this class. It is written as the cash entry's
	''' Periodo, and its &gt; 0 test makes cancel and delete close the window.
	''' </summary>
	Private lCxPeriodo As Short = 1
	''' <summary>
	''' Defaults to 2, and AjustaCaixaPista can override it. IncluiMovimentoFinanceiro looks it up
	''' to get the debit account, the credit account and the default history.
	''' </summary>
	Private lCxCodigoLancamentoFinanceiro As Short = 2
	Private lCxNumeroVale As Integer
	Private lCxDataDigitacao As Date
	Private lCxHoraDigitacao As Date
	''' <summary>
	''' True only after AjustaCaixaPista runs. It makes the new handler use lCxData and stops
	''' AtualizaTela from searching for the cash entry.
	''' </summary>
	Private lCxFinanceiro As Boolean
	Private lCxPortadorFinanceiro As Short = 1
	''' <summary>
	''' The date and voucher range of the shown record, captured by AtualizaTela.
	''' DeletaMovimentoDocumentoEmissao uses them, so it removes the old vouchers even after the
	''' screen has been edited.
	''' </summary>
	Private lDataDocumentoEmissao As Date
	Private lDocumentoInicialEmissao As Integer
	Private lDocumentoFinalEmissao As Integer

	''' <summary>
	''' The form reads these business objects' properties after their Localizar* calls.
	''' MovimentoCreditoAntecipado and MovimentoFinanceiro therefore carry the last located record
	''' from one handler to the next.
	''' </summary>
	Private Cliente As New CadastroDLL.cCliente
	Private Configuracao As New CadastroDLL.cConfiguracao
	Private LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
	Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
	Private MovimentoCreditoAntecipado As New CadastroDLL.cMovimentoCreditoAntecipado
	Private MovimentoDocumentoEmissao As New CadastroDLL.cMovimentoDocumentoEmissao
	Private MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro
	Private PlanoConta As New CadastroDLL.cPlanoConta
	Private PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro
	Private Produto As New CadastroDLL.cProduto
	Private TipoMovimento As New CadastroDLL.cTipoMovimento

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' No Handles clause is used, so this line routes the form's KeyDown to TeclaFuncao
		' together with the OK and exit buttons.
		AddHandler Me.KeyDown, AddressOf MovimentoRecebimentoCreditoAntecipado_KeyDown
	End Sub

	Private Sub MovimentoRecebimentoCreditoAntecipado_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		' Every way of closing reaches this handler, including cmd_sair_Click from the save,
		' cancel and delete paths. Finaliza writes the closing audit and releases the objects.
		Finaliza()
	End Sub

	Private Sub MovimentoRecebimentoCreditoAntecipado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim lSql As String

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		Call CentraForm(Me)

		Call GravaAuditoria(1, Me.Name, 1, "")

		' Chr(91) and Chr(93) are the square brackets that quote the column name containing a
		' space. The Nome alias matches the DisplayMember set below.
		lSql = "SELECT Codigo, " & Chr(91) & "Razao Social" & Chr(93) & " AS Nome" & " FROM Cliente ORDER BY " & Chr(91) & "Razao Social" & Chr(93)
		' SelectedValue is the client code. AtualizaTela, txtCliente_Leave and cboCliente_Leave
		' keep the combo and txtCliente in step through it.
		cboCliente.DataSource = Cliente.MontaDS(lSql).Tables("Cliente").DefaultView
		cboCliente.DisplayMember = "Nome"
		cboCliente.ValueMember = "Codigo"

		lSql = "SELECT Codigo, Nome" & " FROM Produto ORDER BY Nome"
		cboProduto.DataSource = Produto.MontaDS(lSql).Tables("Produto").DefaultView
		cboProduto.DisplayMember = "Nome"
		cboProduto.ValueMember = "Codigo"

        ' A change of company forces the positioning below to run again, even when lFlagCadastro
        ' was set.
        If gEmpresa <> lEmpresa Then
            lFlagCadastro = 0
        End If

		If lFlagCadastro = 0 Then
			lOpcao = 0
			lEmpresa = gEmpresa
			' A first gString field of "Financeiro" means the cash screen opened this form. The
			' rest of gString then carries the action and its key.
			If RetiraGString(1) = "Financeiro" Then
				Call AjustaCaixaPista()
			Else
				Call DesativaBotoes()
				' Shows the company's last record if there is one. Otherwise only the new and exit
				' buttons are enabled.
				If MovimentoCreditoAntecipado.LocalizarUltimo(gEmpresa) Then
					Call AtualizaTela()
					Call AtivaBotoes()
				Else
					cmd_novo.Enabled = True
                    cmd_sair.Enabled = True
				End If
				cmd_novo.Focus()
			End If
		Else
			lFlagCadastro = 0
		End If
	End Sub

	Private Sub AjustaCaixaPista()
		Dim lString As String
		Dim lString2 As String

		' Works on a copy and then empties gString, so that a later reader such as
		' cmd_pesquisa_Click does not take these values as its own.
		lString2 = gString
		lString = RetiraString(2, lString2)
		gString = ""

		' Field 3 is the cash day. It becomes both the date for a new record and the lookup date
		' for a change or delete.
		lCxData = RetiraString(3, lString2)
		' Val gives 0 for text that is not numeric. IncluiMovimentoFinanceiro would then look up
		' entry code 0.
		lCxCodigoLancamentoFinanceiro = Val(RetiraString(8, lString2))
		lCxFinanceiro = True
		lCxPortadorFinanceiro = gPortadorFinanceiro
		lData = lCxData


		' In cash mode the date stays fixed to the cash day, even in change mode.
		txtDataRecebimento.Enabled = False
		If lString = "Incluir" Then
			cmd_novo_Click(cmd_novo, New System.EventArgs())
		ElseIf lString = "Alterar" Then
			' Fields 9, 10 and 11 are the client, the cash entry number and the document number.
			' AtualizaTela leaves lNumeroMovimentoFinanceiro alone here because lCxFinanceiro is
			' already True.
			lCodigoCliente = RetiraString(9, lString2)
			lNumeroMovimentoFinanceiro = RetiraString(10, lString2)
			lNumeroDocumento = RetiraString(11, lString2)
			If MovimentoCreditoAntecipado.LocalizarCodigo(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
				Call AtualizaTela()
				If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lData, lNumeroMovimentoFinanceiro) Then
					' These typing stamps are kept so that a change preserves the original entry
					' time. Outside cash mode AtualizaTela reads them.
					lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
					lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
				End If
			End If
			' This runs whether or not the record was found. If it was not found, the screen stays
			' as Load left it.
			cmd_alterar_Click(cmd_alterar, New System.EventArgs())
		ElseIf lString = "Excluir" Then
			lCodigoCliente = RetiraString(9, lString2)
			lNumeroMovimentoFinanceiro = RetiraString(10, lString2)
			lNumeroDocumento = RetiraString(11, lString2)
			If MovimentoCreditoAntecipado.LocalizarCodigo(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
				Call AtualizaTela()
			End If
			' If the record was not found and the screen is empty, Val(txtNumero.Text) is 0.
			' Nothing is deleted, and the handler still closes the window.
			cmd_excluir_Click(cmd_excluir, New System.EventArgs())
		End If
	End Sub

	''' <summary>
	''' Browse state: the navigation frame is shown and the OK and cancel buttons are hidden.
	''' </summary>
	Private Sub AtivaBotoes()
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_excluir.Enabled = True
		cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
	End Sub

	''' <summary>
	''' Copies the screen into the credit object. It must run right before Incluir or Alterar.
	''' Observacao is always stored empty. The text fields are assigned as text and left to implicit
	''' conversion.
	''' </summary>
	Private Sub AtualizaTabela()
		MovimentoCreditoAntecipado.Empresa = gEmpresa
		MovimentoCreditoAntecipado.Data = txtDataRecebimento.Text
		MovimentoCreditoAntecipado.CodigoCliente = txtCliente.Text
		MovimentoCreditoAntecipado.NumeroDocumento = txtNumero.Text
		MovimentoCreditoAntecipado.Valor = fValidaValor(txtValor.Text)
		MovimentoCreditoAntecipado.IndexaraoProduto = txtProduto.Text
		MovimentoCreditoAntecipado.QuantidadeIndexada = fValidaValor(txtIndexarQuantidade.Text)
		MovimentoCreditoAntecipado.QuantidadeDocumentoFracionado = txtFracionarNotas.Text
		MovimentoCreditoAntecipado.ValorporDocumentoFracionado = fValidaValor(txtFracionarQuantidadeValor.Text)
		MovimentoCreditoAntecipado.NumeroInicialDocumentoFracionado = txtDocumentoInicial.Text
        MovimentoCreditoAntecipado.NumeroFinalDocumentoFracionado = txtDocumentoFinal.Text
		MovimentoCreditoAntecipado.Observacao = ""
	End Sub

	Private Sub AtualizaTela()
		' The key and voucher range are stored first, so later deletes use this record's values
		' and not whatever the user types afterwards.
		lData = MovimentoCreditoAntecipado.Data
		lCodigoCliente = MovimentoCreditoAntecipado.CodigoCliente
		lNumeroDocumento = MovimentoCreditoAntecipado.NumeroDocumento
		lValor = MovimentoCreditoAntecipado.Valor
		lDataDocumentoEmissao = MovimentoCreditoAntecipado.Data
		lDocumentoInicialEmissao = MovimentoCreditoAntecipado.NumeroInicialDocumentoFracionado
		lDocumentoFinalEmissao = MovimentoCreditoAntecipado.NumeroFinalDocumentoFracionado

		txtDataRecebimento.Text = Format(MovimentoCreditoAntecipado.Data, "dd/MM/yyyy")
		txtCliente.Text = CStr(MovimentoCreditoAntecipado.CodigoCliente)
		cboCliente.SelectedValue = MovimentoCreditoAntecipado.CodigoCliente
		txtNumero.Text = CStr(MovimentoCreditoAntecipado.NumeroDocumento)
		txtValor.Text = FormatNumber(MovimentoCreditoAntecipado.Valor, 2)
		txtProduto.Text = CStr(MovimentoCreditoAntecipado.IndexaraoProduto)
		cboProduto.SelectedValue = CInt(MovimentoCreditoAntecipado.IndexaraoProduto)
		txtIndexarQuantidade.Text = CStr(MovimentoCreditoAntecipado.QuantidadeIndexada)
		txtFracionarNotas.Text = CStr(MovimentoCreditoAntecipado.QuantidadeDocumentoFracionado)
		txtFracionarQuantidadeValor.Text = FormatNumber(MovimentoCreditoAntecipado.ValorporDocumentoFracionado, 2)
		txtDocumentoInicial.Text = CStr(MovimentoCreditoAntecipado.NumeroInicialDocumentoFracionado)
		txtDocumentoFinal.Text = CStr(MovimentoCreditoAntecipado.NumeroFinalDocumentoFracionado)
		' Cash mode is given the financial entry. Otherwise it is the entry of the record's date
		' that IncluiMovimentoFinanceiro tagged with its client and document (0 when none), whose
		' typing stamps a change keeps.
		If Not lCxFinanceiro Then
			' The search starts at movement number 0 of the record's date. It ends when no more
			' tagged entries exist, or when the found entry belongs to another company or another
			' day.
			lNumeroMovimentoFinanceiro = 0
			MovimentoFinanceiro.Empresa = gEmpresa
			MovimentoFinanceiro.Data = lData
			MovimentoFinanceiro.NumeroMovimento = 0
			Do While MovimentoFinanceiro.LocalizarProximoEspecial("RECCREDANT") AndAlso MovimentoFinanceiro.Empresa = gEmpresa AndAlso MovimentoFinanceiro.Data = lData
				' Example: client 15 with document 300 matches DadosInterno "RECCREDANT|@|15|@|"
				' together with a NumeroDocumento that Val turns into 300. The first match wins.
				If MovimentoFinanceiro.DadosInterno = "RECCREDANT|@|" & lCodigoCliente & "|@|" And Val(MovimentoFinanceiro.NumeroDocumento) = lNumeroDocumento Then
					lNumeroMovimentoFinanceiro = MovimentoFinanceiro.NumeroMovimento
					lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
					lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
					Exit Do
				End If
			Loop
		End If
		' The data frame stays read-only while browsing. The new and change handlers enable it
		' again.
		frmDados2.Enabled = False
	End Sub

	''' <summary>
	''' Creates one voucher per number from txtDocumentoInicial to txtDocumentoFinal, both included,
	''' each carrying the per-voucher value. For example, 101 to 105 gives 5 rows. If the start is
	''' above the end, none are made. A failed insert shows a message and the loop goes on. Empty
	''' range text makes CInt throw, and cmd_ok_Click's Catch handles that.
	''' </summary>
	Private Sub CriaMovimentoDocumentoEmissao(ByVal pNumeroDocumentoOrigem As Integer)
		Dim lNumeroDocumento As Integer

		MovimentoDocumentoEmissao.Empresa = gEmpresa
		MovimentoDocumentoEmissao.Data = txtDataRecebimento.Text
		MovimentoDocumentoEmissao.CodigoCliente = txtCliente.Text
		MovimentoDocumentoEmissao.NumeroDocumentoOrigem = pNumeroDocumentoOrigem
		MovimentoDocumentoEmissao.Valor = fValidaValor(txtFracionarQuantidadeValor.Text)
		MovimentoDocumentoEmissao.ValorFixo = False
		' The receipt fields start as zero values, with the same "00:00:00" form
		' IncluiMovimentoFinanceiro writes for unset change stamps.
		MovimentoDocumentoEmissao.DataRecebimento = "00:00:00"
		MovimentoDocumentoEmissao.ValorRecebimento = 0
		MovimentoDocumentoEmissao.TipoMovimentoRecebimento = 0
		MovimentoDocumentoEmissao.PeriodoRecebimento = 0
		MovimentoDocumentoEmissao.NumeroMovimentoCaixa = 0
		For lNumeroDocumento = CInt(txtDocumentoInicial.Text) To CInt(txtDocumentoFinal.Text)
			MovimentoDocumentoEmissao.NumeroDocumento = lNumeroDocumento
			If Not MovimentoDocumentoEmissao.Incluir Then
				MessageBox.Show("Erro ao incluir", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Next lNumeroDocumento
	End Sub

	''' <summary>
	''' Only the client is passed in. The date and the voucher range are those of the record last
	''' shown by AtualizaTela.
	''' </summary>
	Private Sub DeletaMovimentoDocumentoEmissao(ByVal pCodigoCliente As Short)
		Dim lNumeroDocumento As Integer

		' Both bounds are included. When the shown record has no vouchers, both are 0 and Excluir
		' is called once with number 0. A failed delete shows a message and the loop continues.
		For lNumeroDocumento = lDocumentoInicialEmissao To lDocumentoFinalEmissao
			If Not MovimentoDocumentoEmissao.Excluir(gEmpresa, lDataDocumentoEmissao, pCodigoCliente, lNumeroDocumento) Then
				MessageBox.Show("Erro ao excluir", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Next 
	End Sub

	''' <summary>
	''' Disables every action and hides OK and cancel. Callers re-enable only what their state
	''' allows.
	''' </summary>
	Private Sub DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_alterar.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_excluir.Enabled = False
		cmd_sair.Enabled = False
		frm_move.Visible = False
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
	End Sub

	Private Sub Finaliza()
		' Writes the closing audit entry, drops the object references and clears gFormAberto.
		Call GravaAuditoria(1, Me.Name, 11, "")

		Cliente = Nothing
		Configuracao = Nothing
		LancamentoFinanceiro = Nothing
		MovimentoCreditoAntecipado = Nothing
		MovimentoDocumentoEmissao = Nothing
		MovimentoFinanceiro = Nothing
		PlanoConta = Nothing
		PortadorFinanceiro = Nothing
		Produto = Nothing
		TipoMovimento = Nothing
		gFormAberto = False
	End Sub

	Private Sub Inclui()
		' Insert mode. cmd_ok_Click and txtNumero_Leave test for this value.
		lOpcao = 1
		Call DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True

	End Sub

	''' <summary>
	''' Builds the cash entry from the screen and returns True only if MovimentoFinanceiro.Incluir
	''' succeeds. The debit account comes from the entry type, but the account of portador
	''' gPortadorFinanceiro replaces it when that portador exists. The credit account always comes
	''' from the entry type. If the entry type is missing, the method shows a notice and returns
	''' False without writing anything.
	''' </summary>
	Private Function IncluiMovimentoFinanceiro() As Boolean
		Dim lContaCredito As String
		Dim lContaDebito As String

		IncluiMovimentoFinanceiro = False

		' The client name shown in the combo becomes the entry's Complemento text.
		Dim MeuTexto As String = cboCliente.Text

		If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
			lContaDebito = LancamentoFinanceiro.ContaDebito
			If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
				lContaDebito = PortadorFinanceiro.NumeroContaContabil
			End If
			lContaCredito = LancamentoFinanceiro.ContaCredito
			MovimentoFinanceiro.Empresa = gEmpresa
			MovimentoFinanceiro.Data = txtDataRecebimento.Text
			MovimentoFinanceiro.NumeroMovimento = 1
			MovimentoFinanceiro.Valor = fValidaValor((txtValor.Text))
			MovimentoFinanceiro.NumeroDocumento = txtNumero.Text
			MovimentoFinanceiro.CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao
			MovimentoFinanceiro.Complemento = MeuTexto
			MovimentoFinanceiro.NumeroContaDebito = lContaDebito
			MovimentoFinanceiro.NumeroContaCredito = lContaCredito
			MovimentoFinanceiro.CodigoPortador = lCxPortadorFinanceiro
			MovimentoFinanceiro.CodigoUsuario = gUsuario
			MovimentoFinanceiro.Periodo = lCxPeriodo
			' The tag and the document number are what AtualizaTela matches later to find this
			' entry again, so this format and that comparison must stay the same.
			MovimentoFinanceiro.DadosInterno = "RECCREDANT|@|" & cboCliente.SelectedValue & "|@|"
			MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
			' An insert stamps the current typing time and fills the change stamps with
			' "00:00:00". A change keeps the typing stamps found earlier and stamps now as the
			' change time.
			If lOpcao = 1 Then
				MovimentoFinanceiro.DataDigitacao = Format(Now, "dd/MM/yyyy")
				MovimentoFinanceiro.HoraDigitacao = Format(Now, "HH:mm:ss")
				MovimentoFinanceiro.DataAlteracao = "00:00:00"
				MovimentoFinanceiro.HoraAlteracao = "00:00:00"
			Else
				MovimentoFinanceiro.DataDigitacao = lCxDataDigitacao
				MovimentoFinanceiro.HoraDigitacao = lCxHoraDigitacao
				MovimentoFinanceiro.DataAlteracao = Format(Now, "dd/MM/yyyy")
				MovimentoFinanceiro.HoraAlteracao = Format(Now, "HH:mm:ss")
			End If
			If MovimentoFinanceiro.Incluir Then
				Call GravaAuditoria(1, Me.Name, 10, "Dt:" & CStr(MovimentoFinanceiro.Data) & " Portador:" & CStr(MovimentoFinanceiro.CodigoPortador) & " Per:" & CStr(MovimentoFinanceiro.Periodo) & " Doc:" & CStr(MovimentoFinanceiro.NumeroDocumento) & " Vlr:" & CStr(MovimentoFinanceiro.Valor))
				IncluiMovimentoFinanceiro = True
			Else
				MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("Não será possível integrar com o caixa!" & vbLf & "Lançamento Financeiro Inexistente:" & CStr(lCxCodigoLancamentoFinanceiro), "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Function

	''' <summary>
	''' Clears every field. SelectedIndex -1 also clears the combos, so ValidaCampos treats them as
	''' having no selection.
	''' </summary>
	Private Sub LimpaTela()
		txtDataRecebimento.Text = ""
		txtCliente.Text = ""
		cboCliente.SelectedIndex = -1
		cboCliente.Text = ""
		txtNumero.Text = ""
		txtValor.Text = ""
		txtProduto.Text = ""
		cboProduto.SelectedIndex = -1
		cboProduto.Text = ""
		txtIndexarQuantidade.Text = ""
		txtFracionarNotas.Text = ""
		txtFracionarQuantidadeValor.Text = ""
		txtDocumentoInicial.Text = ""
		txtDocumentoFinal.Text = ""
	End Sub

	''' <summary>
	''' Checks the date, the client, the document number and the value, in that order. At the first
	''' failure it shows a message, focuses that field and returns False. Product, quantity and
	''' voucher fields are not checked. Val reads "12a" as 12, which passes.
	''' </summary>
	Public Function ValidaCampos() As Boolean

		ValidaCampos = False

		Try

			If Not IsDate(txtDataRecebimento.Text) Then
				MessageBox.Show("Informe uma data de recebimento que seja válida.", "Atenção Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtDataRecebimento.Focus()
			ElseIf cboCliente.SelectedIndex = -1 Then
				MessageBox.Show("Selecione um cliente.", "Atenção Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboCliente.Focus()

			ElseIf Val(txtNumero.Text) = 0 Then
				MessageBox.Show("Informe o numero do documento.", "Atenção Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtNumero.Focus()

			ElseIf fValidaValor((txtValor.Text)) = 0 Then
				MessageBox.Show("Informe o valor do recebimento.", "Atenção Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtValor.Focus()

			Else
				ValidaCampos = True
			End If

		Catch
			' An exception during the checks is shown, and the function returns False.
			MessageBox.Show(ErrorToString, "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Finally

		End Try

	End Function

	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		Call GravaAuditoria(1, Me.Name, 3, "")

		' Change mode. The l* key fields still hold the shown record, which cmd_ok_Click treats as
		' the old key.
		lOpcao = 2
		Call DesativaBotoes()
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frmDados2.Enabled = True
		txtDataRecebimento.Focus()

	End Sub

	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click


		Call GravaAuditoria(1, Me.Name, 13, "")

        ' Unlike LocalizarUltimo, this call and LocalizarPrimeiro and LocalizarProximo take no
        ' company argument.
        If MovimentoCreditoAntecipado.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_proximo.Focus()
        End If

    End Sub

	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		Call GravaAuditoria(1, Me.Name, 9, "")

        ' Because lCxPeriodo stays 1, cancel always closes the window. The reload below runs only
        ' when lCxPeriodo is 0 or less.
        If lCxPeriodo > 0 Then
            cmd_sair_Click(cmd_sair, New System.EventArgs())
            Exit Sub
        End If

		LimpaTela()
		lOpcao = 0
        ' Restores the record that was shown before editing. If it no longer exists, only the new
        ' and exit buttons remain.
        If MovimentoCreditoAntecipado.LocalizarCodigo(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
            AtualizaTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If


	End Sub

	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
		Call GravaAuditoria(1, Me.Name, 4, "")

		' Does nothing on an empty screen. A Yes/No prompt defaulting to No guards the delete.
		If Val(txtNumero.Text) > 0 Then
			If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
				Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataRecebimento.Text & " Cli:" & txtCliente.Text & " N.Doc:" & txtNumero.Text & " Vlr:" & txtValor.Text)
				' The key comes from the text boxes filled by AtualizaTela. Because frmDados2 is
				' disabled while browsing, the boxes match the shown record.
				If MovimentoCreditoAntecipado.Excluir(gEmpresa, txtDataRecebimento.Text, txtCliente.Text, txtNumero.Text) Then
                    ' The financial entry is keyed by lNumeroMovimentoFinanceiro, which the
                    ' cash-mode paths in AjustaCaixaPista set and AtualizaTela looks up otherwise.
                    If MovimentoFinanceiro.Excluir(gEmpresa, txtDataRecebimento.Text, lNumeroMovimentoFinanceiro) Then
                    Else
                        MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' This runs before LimpaTela and uses the voucher range and date of the shown
                    ' record. It runs even when the financial delete failed.
                    DeletaMovimentoDocumentoEmissao(CShort(txtCliente.Text))
                    LimpaTela()
                    ' After a delete, the form shows the company's last remaining record.
                    If MovimentoCreditoAntecipado.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
        ' With lCxPeriodo at 1, the window closes after every delete attempt, including a declined
        ' or failed one.
        If lCxPeriodo > 0 Then
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
	End Sub

	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		Call GravaAuditoria(1, Me.Name, 2, "")

		' LimpaTela runs before Inclui, so no value of the previous record carries into the new
		' one.
		LimpaTela()
		Call Inclui()
		frmDados2.Enabled = True
		' Outside cash mode lCxData is never assigned, so today's date is filled in instead.
		txtDataRecebimento.Text = Format(IIf(lCxFinanceiro, lCxData, Today), "dd/MM/yyyy")
		txtCliente.Focus()

	End Sub

	''' <summary>
	''' Saves the form. On insert the credit record is written first, then the financial entry, then
	''' the vouchers. A failed financial insert only shows a warning, and the credit record is
	''' kept. The Finally block always runs. It reloads by lData, lCodigoCliente and
	''' lNumeroDocumento. If that record is found, the window closes whether this was an insert or a
	''' change.
	''' </summary>
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Nothing is saved and the window stays open unless ValidaCampos passes.
        If ValidaCampos() Then
            Try
                ' The buttons go back to browse state before saving, whatever the save's outcome.
                Call AtivaBotoes()
                If lOpcao = 1 Then
                    Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataRecebimento.Text & " Cli:" & txtCliente.Text & " N.Doc:" & txtNumero.Text & " Vlr:" & txtValor.Text)

                    AtualizaTabela()
                    ' On a failed credit insert, the key fields still hold the previous record.
                    ' The Finally block then reloads that record and closes the window if it is
                    ' found.
                    If MovimentoCreditoAntecipado.Incluir() Then
                        If Not IncluiMovimentoFinanceiro() Then
                            MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        ' The key is moved to the new record so that the Finally block reloads it.
                        ' This happens even when the cash entry failed.
                        lData = txtDataRecebimento.Text
                        lCodigoCliente = txtCliente.Text
                        lNumeroDocumento = txtNumero.Text
                        ' Vouchers are made only when the per-voucher value is above 0. Their
                        ' origin document is the credit's own document number.
                        If fValidaValor(txtFracionarQuantidadeValor.Text) > 0 Then
                            Call CriaMovimentoDocumentoEmissao(CInt(txtNumero.Text))
                        End If
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ElseIf lOpcao = 2 Then
                    Call GravaAuditoria(1, Me.Name, 10, "De: Dt:" & CStr(lData) & " Cli:" & CStr(lCodigoCliente) & " N.Doc:" & CStr(lNumeroDocumento) & " Vlr:" & CStr(lValor))
                    Call GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & txtDataRecebimento.Text & " Cli:" & txtCliente.Text & " N.Doc:" & txtNumero.Text & " Vlr:" & txtValor.Text)
                    ' A change removes the old cash entry, keyed by the old date and
                    ' lNumeroMovimentoFinanceiro, then the old vouchers, then writes a new entry
                    ' from the screen, and only after that updates the credit record. If the old
                    ' entry cannot be deleted, nothing is changed.
                    If MovimentoFinanceiro.Excluir(gEmpresa, lData, lNumeroMovimentoFinanceiro) Then
                        Call DeletaMovimentoDocumentoEmissao(CShort(lCodigoCliente))
                        If Not IncluiMovimentoFinanceiro() Then
                            MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        AtualizaTabela()
                        ' The old key locates the record, so a change may move it to a new date,
                        ' client or document number.
                        If MovimentoCreditoAntecipado.Alterar(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
                            If fValidaValor(txtFracionarQuantidadeValor.Text) > 0 Then
                                Call CriaMovimentoDocumentoEmissao(CInt(txtNumero.Text))
                            End If
                            ' The key follows the record only after Alterar succeeds. A failure
                            ' leaves the old key for the reload.
                            lData = txtDataRecebimento.Text
                            lCodigoCliente = txtCliente.Text
                            lNumeroDocumento = txtNumero.Text
                        Else
                            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End If
                    Else
                        MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ' After an exception the Catch runs instead of this line, so lOpcao keeps its
                ' mode.
                lOpcao = 0
            Catch
                MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Runs on success, failure and exception alike. When the record reloads, the
                ' window closes. When it does not, the screen is cleared and stays open.
                If MovimentoCreditoAntecipado.LocalizarCodigo(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
                    AtualizaTela()
                    cmd_sair_Click(cmd_sair, New System.EventArgs())
                Else
                    LimpaTela()
                End If
                cmd_novo.Focus()

            End Try
        End If
    End Sub

    Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
        Call GravaAuditoria(1, Me.Name, 5, "")

        ' The search dialog reports its choice through gString. Fields 1, 2 and 3 are the date,
        ' client and document, and an empty gString means nothing was chosen.
        Dim MovimentoCreditoAntecipadoPesquisa As New consulta_vale_abastecimento_recebido
        MovimentoCreditoAntecipadoPesquisa.ShowDialog()
        MovimentoCreditoAntecipadoPesquisa.Dispose()

        If Len(gString) > 0 Then
            lData = RetiraGString(1)
            lCodigoCliente = RetiraGString(2)
            lNumeroDocumento = RetiraGString(3)
            If MovimentoCreditoAntecipado.LocalizarCodigo(gEmpresa, lData, lCodigoCliente, lNumeroDocumento) Then
                AtualizaTela()
            End If
        End If
    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        Call GravaAuditoria(1, Me.Name, 12, "")

        If MovimentoCreditoAntecipado.LocalizarPrimeiro() Then
            AtualizaTela()
            cmd_proximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        Call GravaAuditoria(1, Me.Name, 14, "")

        If MovimentoCreditoAntecipado.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_anterior.Focus()
        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

        ' Closing raises the Closed event, and that handler runs Finaliza.
        Me.Close()

    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        Call GravaAuditoria(1, Me.Name, 15, "")

        If MovimentoCreditoAntecipado.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress

        ' The same pattern serves every field: Enter moves focus to the next field and is turned
        ' into 0, and a KeyAscii of 0 marks the key as handled so it is dropped.
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumero.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCliente.Leave

        ' Only in insert or change mode. Text that matches no list item is looked up by name
        ' first. A selected client's code is then copied to txtCliente, or focus goes back to
        ' txtCliente when the code is not found.
        If lOpcao > 0 Then
            If cboCliente.SelectedIndex = -1 And cboCliente.Text <> "" Then
                If Cliente.LocalizarNome(cboCliente.Text) Then
                    cboCliente.SelectedValue = CInt(Cliente.Codigo)
                End If
            End If

            If cboCliente.SelectedIndex <> -1 Then
                If Cliente.LocalizarCodigo(CInt(cboCliente.SelectedValue)) Then
                    txtCliente.Text = CStr(Cliente.Codigo)
                    txtNumero.Focus()
                Else
                    MessageBox.Show("Cliente não cadastro.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCliente.Focus()
                End If
            End If

        End If

    End Sub

    Private Sub cboProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProduto.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtIndexarQuantidade.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduto.Leave

        ' Same flow as cboCliente_Leave, copying the selected product's code into txtProduto.
        If lOpcao > 0 Then

            If cboProduto.SelectedIndex = -1 And cboProduto.Text <> "" Then
                If Produto.LocalizarNome(cboProduto.Text) Then
                    cboProduto.SelectedValue = Produto.Codigo
                End If
            End If

            If cboProduto.SelectedIndex <> -1 Then
                If Produto.LocalizarCodigo(CInt(cboProduto.SelectedValue)) Then
                    txtProduto.Text = CStr(Produto.Codigo)
                    txtIndexarQuantidade.Focus()
                Else
                    MessageBox.Show("Produto não cadastro.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtProduto.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValor.Focus()
        End If

        ' If ValidaInteiro leaves KeyAscii at 0, the key is dropped by the test below.
        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Enter
        txtNumero.SelectAll()

    End Sub

    ' Verificar se o documento já foi utilizado 
    Private Sub txtNumero_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Leave

        ' Runs only in insert mode and searches by company and number alone. A duplicate brings a
        ' warning and moves focus back, but it does not stop cmd_ok_Click from saving.
        If lOpcao = 1 And txtNumero.Text.Trim() <> "" Then
            If MovimentoCreditoAntecipado.LocalizarNumeroDocumento(gEmpresa, CInt(txtNumero.Text)) Then
                MessageBox.Show("Ja existe documento com o numero informado!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumero.Focus()
            End If
        End If

    End Sub

    Private Sub txtDataRecebimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Enter

        ' The mask is removed for typing and restored in txtDataRecebimento_Leave. The first four
        ' characters are selected so typing replaces them.
        txtDataRecebimento.Text = fDesmascaraData(txtDataRecebimento.Text)
        txtDataRecebimento.SelectionStart = 0
        txtDataRecebimento.SelectionLength = 4

    End Sub

    Private Sub txtDataRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataRecebimento.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCliente.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataRecebimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Leave
        txtDataRecebimento.Text = fMascaraData(txtDataRecebimento.Text)
    End Sub

    Private Sub txtValor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.GotFocus
        txtValor.SelectAll()

    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtProduto.Focus()
        End If

        Call ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtValor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.LostFocus

        If fValidaValor(txtValor.Text) > 0 Then
            ' Any positive value is shown with two decimals and digit grouping. Zero or text
            ' fValidaValor cannot read is shown as zero.
            txtValor.Text = VB6.Format(txtValor.Text, "###,##0.00")
        Else
            txtValor.Text = VB6.Format(0, "###,##0.00")
        End If
    End Sub

    Private Sub txtCliente_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliente.Enter
        txtCliente.SelectAll()
    End Sub

    Private Sub txtCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCliente.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCliente.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliente.Leave

        ' Empty or zero codes are skipped. An inactive client keeps focus here. An unknown code
        ' clears the combo's selection and returns focus, and a valid code selects that client in
        ' the combo.
        If Val(txtCliente.Text) > 0 Then
            If Cliente.LocalizarCodigo(CInt(txtCliente.Text)) Then
                If Cliente.Inativo Then
                    MessageBox.Show("O cliente " & Trim(Cliente.RazaoSocial) & " está inativo.", "Cliente Inativo!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCliente.Focus()
                    Return
                Else
                    cboCliente.SelectedValue = CInt(txtCliente.Text)
                    txtNumero.Focus()
                End If
            Else
                MessageBox.Show("Cliente não cadastro.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboCliente.SelectedValue = -1
                cboCliente.SelectedValue = -1
                txtCliente.Focus()
            End If
        End If

    End Sub
    Private Sub txtProduto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProduto.Enter

        txtProduto.SelectAll()

    End Sub

    Private Sub txtProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProduto.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboProduto.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProduto.Leave
        ' Same checks as txtCliente_Leave, for the product field and combo.
        If Val(txtProduto.Text) > 0 Then
            If Produto.LocalizarCodigo(CInt(txtProduto.Text)) Then
                If Produto.Inativo Then
                    MessageBox.Show("O produto " & Trim(Produto.Nome) & " está inativo.", "Produto Inativo!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtProduto.Focus()
                    Return
                Else
                    cboProduto.SelectedValue = CInt(txtProduto.Text)
                    txtIndexarQuantidade.Focus()
                End If
            Else
                MessageBox.Show("Produto não cadastro.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboProduto.SelectedValue = -1
                cboProduto.SelectedValue = -1
                txtProduto.Focus()
            End If
        End If
    End Sub

    Private Sub txtIndexarQuantidade_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndexarQuantidade.Enter
        txtIndexarQuantidade.SelectAll()
    End Sub

    Private Sub txtIndexarQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIndexarQuantidade.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtFracionarNotas.Focus()
        End If

        Call ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtIndexarQuantidade_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndexarQuantidade.Leave
        ' Any positive quantity is shown with two decimals, and anything else becomes zero with
        ' two decimals.
        If fValidaValor(txtIndexarQuantidade.Text) > 0 Then
            txtIndexarQuantidade.Text = FormatNumber(txtIndexarQuantidade.Text, 2)
        Else
            txtIndexarQuantidade.Text = FormatNumber(0, 2)
        End If
    End Sub

    Private Sub txtFracionarNotas_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFracionarNotas.Enter
        txtFracionarNotas.SelectAll()
    End Sub

    Private Sub txtFracionarNotas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFracionarNotas.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtFracionarQuantidadeValor.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFracionarQuantidadeValor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFracionarQuantidadeValor.Enter
        txtFracionarQuantidadeValor.SelectAll()
    End Sub

    Private Sub txtFracionarQuantidadeValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFracionarQuantidadeValor.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDocumentoInicial.Focus()
        End If

        Call ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFracionarQuantidadeValor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFracionarQuantidadeValor.Leave
        ' Same formatting as the indexed quantity. cmd_ok_Click creates vouchers only when this
        ' value is above 0.
        If fValidaValor(txtFracionarQuantidadeValor.Text) > 0 Then
            txtFracionarQuantidadeValor.Text = FormatNumber(txtFracionarQuantidadeValor.Text, 2)
        Else
            txtFracionarQuantidadeValor.Text = FormatNumber(0, 2)
        End If
    End Sub

    Private Sub txtDocumentoInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumentoInicial.Enter
        txtDocumentoInicial.SelectAll()
    End Sub

    Private Sub txtDocumentoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDocumentoInicial.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDocumentoFinal.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDocumentoFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumentoFinal.Enter
        txtDocumentoFinal.SelectAll()
    End Sub

    Private Sub txtDocumentoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDocumentoFinal.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub MovimentoRecebimentoCreditoAntecipado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes every KeyDown the form gets to TeclaFuncao with the OK and exit buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
