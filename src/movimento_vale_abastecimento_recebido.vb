' Windows form for recording the receipt of fuel vouchers ("vale abastecimento") that were issued
' earlier, and for posting each receipt as an entry in the pump cash book. The user types a
' voucher number; the issued voucher is found and shown, then a receipt date, period, movement
' type and island are entered. On OK, a cash entry is created through MovCaixaPista, and the
' receipt is then saved through MovValeAbastecimentoRecebido with that entry's number attached.
' The form can also be driven by the cash screen through gString, in which case the receipt fields
' are fixed by the caller. Shared fields cache the current record's key between steps.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class movimento_vale_abastecimento_recebido
	'=========================================================
	'VARIÁVEIS
	Private lFlagCadastro As Short
	''' <summary>
	''' Edit mode: 0 is browsing, 1 is inserting (set by Inclui) and 2 is altering (set by
	''' cmd_alterar_Click). It controls cmd_ok_Click, txtNumero_Leave and the digitação/alteração
	''' stamps of cash entries.
	''' </summary>
	Private lOpcao As Short
	
	''' <summary>
	''' Key and values of the record last loaded or saved. AtualizaTela and cmd_ok_Click fill them;
	''' Alterar, cancel, ExcluiMovimentoCaixa and the "De:" audit line read them, so they must still
	''' hold the old key while an alteration is saved.
	''' </summary>
	Private lNumero As Integer
	Private lDataRecebimento As Date
	Private lPeriodoRecebimento As Short
	Private lIlhaRecebimento As Short
	Private lValor As Decimal
	Private lEmpresa As Short
	''' <summary>
	''' Cash-entry numbers linked to the receipt. The "Recebido" number is the one deleted and
	''' recreated on alteration; the "Emitido" number is used only by the batch reprocessing.
	''' </summary>
	Private lNumeroMovimentoCaixa As Integer
	Private lNumeroMovimentoCaixaEmitido As Integer
	Private lNumeroMovimentoCaixaRecebido As Integer
	Private lCaixaIndividual As Boolean = False
	
	''' <summary>
	''' Parameters passed in by the cash screen (read in AjustaCaixaPista). A lCxPeriodo above 0
	''' marks that mode: cancel, delete and OK then close the form or chain a new entry.
	''' </summary>
	Private lCxData As Date
	Private lCxPeriodo As Short
	''' <summary>
	''' Defaults to 2 unless the cash screen passes its own value; IncluiMovimentoCaixa writes it as
	''' the cash entry's TipoMovimento.
	''' </summary>
	Private lCxTipoMovimentoCaixa As Short = 2
	Private lCxIlha As Short
	Private lCxTipoMovimento As Short
	Private lCxNumeroVale As Integer
	''' <summary>
	''' Original entry date and time of a cash entry, saved by ExcluiMovimentoCaixa so that the
	''' replacement written during an alteration keeps them.
	''' </summary>
	Private lCxDataDigitacao As Date
	Private lCxHoraDigitacao As Date
	Private lCxCodigoLancamentoPadrao As Short
	Private lCxCodigoUsuario As Short
	
	Private Configuracao As New CadastroDLL.cConfiguracao
	Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
	Private Funcionario As New CadastroDLL.cFuncionario
	Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
	Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
	Private MovValeAbastecimentoEmitido As New CadastroDLL.cMovValeAbastecimentoEmitido
	Private MovValeAbastecimentoRecebido As New CadastroDLL.cMovValeAbastecimentoRecebido
	Private TipoDocumentoValeAbastecimento As New CadastroDLL.cTipoDocumentoValeAbastecimento
	Private TipoMovimento As New CadastroDLL.cTipoMovimento
	
	Private Sub movimento_vale_abastecimento_recebido_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' A company switch forces a full reload even if the form was only deactivated.
        If gEmpresa <> lEmpresa Then lFlagCadastro = 0
		
		' lFlagCadastro is Short; False converts to 0 here, so this branch runs on first
		' activation or after a company change.
		If lFlagCadastro = False Then
			lOpcao = 0
			lEmpresa = gEmpresa
			
			' When the first gString field is "CaixaPista", the cash screen opened the form and
			' AjustaCaixaPista runs the requested action instead of showing the last record.
			If RetiraGString(1) = "CaixaPista" Then
				AjustaCaixaPista()
			Else
				DesativaBotoes()
				
				' In normal mode the last record of the company is shown; with no records only New
				' and Exit are enabled.
				If MovValeAbastecimentoRecebido.LocalizarUltimo(gEmpresa) = True Then
					AtualizaTela()
					AtivaBotoes()
				Else
					Me.cmd_novo.Enabled = True
					Me.cmd_sair.Enabled = True
				End If
				
				Me.cmd_novo.Focus()
			End If
		Else
			lFlagCadastro = 0
		End If
	End Sub
	
	Private Sub movimento_vale_abastecimento_emitido_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagCadastro = 1
	End Sub
	
	Private Sub movimento_vale_abastecimento_emitido_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
	Private Sub movimento_vale_abastecimento_recebido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
		' The numeric codes passed to GravaAuditoria here and in the button handlers tag the kind
		' of event; their meaning is kept by GravaAuditoria.
		GravaAuditoria(1, Me.Name, 1, "")
		lCxCodigoUsuario = gUsuario
		
		' Reads the "CAIXA DE PISTA INDIVIDUAL" setting from the miscellaneous configuration;
		' lCaixaIndividual stays False when that setting is absent.
		If ConfiguracaoDiversa.LocalizarCodigo(1, "CAIXA DE PISTA INDIVIDUAL") = True Then
			lCaixaIndividual = ConfiguracaoDiversa.Verdadeiro
		End If
		
		' The movement-type combo is data-bound, so SelectedValue holds the Codigo column while
		' Nome is displayed.
		Me.cboTipoMovimento.DataSource = TipoMovimento.MontaDS("SELECT Codigo, Nome FROM Tipo_Movimento ORDER BY Codigo").Tables("Tipo_Movimento").DefaultView
		Me.cboTipoMovimento.DisplayMember = "Nome"
		Me.cboTipoMovimento.ValueMember = "Codigo"
		
		' Period and island combos list 1..N in order, so index = value - 1 throughout the form.
		Call PreencheCboPeriodo()
		Call PreencheCboIlha()
		
		' Loads the "VALE ABASTECIMENTO-RECEBIDO" integration record; IncluiMovimentoCaixa later
		' takes its history code and debit/credit accounts from whatever IntegracaoCaixa holds at
		' that moment.
		If IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-RECEBIDO") = False Then
			MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	''' <summary>
	''' Reads the cash screen's parameters by field position from a copy of gString, then clears
	''' gString. Field 2 is the action, 3 date, 4 period, 5 cash movement type, 6 island, 7 movement
	''' type and 8 standard entry code. Field 9 is the user for "Incluir", or the voucher number for
	''' "Alterar"/"Excluir", which then take the user from field 10. The receipt fields are locked
	''' so that the values chosen by the cash screen are used.
	''' </summary>
	Private Sub AjustaCaixaPista()
		
		Dim lCxAcao As String
        Dim lString As String = gString
		
		lCxAcao = RetiraString(2, lString)
		' gString is cleared before the action runs, so dialogs opened later do not see the cash
		' screen's parameters.
		gString = ""
		
		lCxData = RetiraString(3, lString)
		lCxPeriodo = RetiraString(4, lString)
		lCxTipoMovimentoCaixa = Val(RetiraString(5, lString))
		lCxIlha = Val(RetiraString(6, lString))
		lCxTipoMovimento = Val(RetiraString(7, lString))
		lCxCodigoLancamentoPadrao = Val(RetiraString(8, lString))
		lDataRecebimento = lCxData
		lPeriodoRecebimento = lCxPeriodo
		lIlhaRecebimento = lCxIlha
		Me.txtDataRecebimento.Enabled = False
		Me.cboPeriodoRecebimento.Enabled = False
		Me.cboIlhaRecebimento.Enabled = False
		Me.cboTipoMovimento.Enabled = False
		
		If lCxAcao = "Incluir" Then
			lCxCodigoUsuario = Val(RetiraString(9, lString))
			
			Call cmd_novo_Click(cmd_novo, New System.EventArgs())
		ElseIf lCxAcao = "Alterar" Then 
			lCxNumeroVale = RetiraString(9, lString)
			lCxCodigoUsuario = Val(RetiraString(10, lString))
			
			' The record is located by company, voucher number and the date given by the caller.
			' If the lookup fails the screen keeps its previous contents, and the alter or delete
			' then acts on them.
			If MovValeAbastecimentoRecebido.LocalizarCodigo(gEmpresa, lCxNumeroVale, lDataRecebimento) = True Then
				Call AtualizaTela()
			End If
			
			Call cmd_alterar_Click(cmd_alterar, New System.EventArgs())
		ElseIf lCxAcao = "Excluir"  Then 
			lCxNumeroVale = RetiraString(9, lString)
			lCxCodigoUsuario = Val(RetiraString(10, lString))
			
			If MovValeAbastecimentoRecebido.LocalizarCodigo(gEmpresa, lCxNumeroVale, lDataRecebimento) = True Then
				Call AtualizaTela()
			End If
			
			' cmd_excluir_Click already closes the form in this mode because lCxPeriodo is above
			' 0; FinalizaProcessoCaixa is then called here as well.
			Call cmd_excluir_Click(cmd_excluir, New System.EventArgs())
			Call FinalizaProcessoCaixa()
		End If
		
	End Sub
	
	Private Sub AtivaBotoes()
		Me.cmd_novo.Enabled = True
		Me.cmd_alterar.Enabled = True
		Me.cmd_pesquisa.Enabled = True
		Me.cmd_excluir.Enabled = True
		Me.cmd_sair.Enabled = True
		Me.cmd_ok.Visible = False
		Me.cmd_cancelar.Visible = False
		Me.frm_move.Visible = True
	End Sub
	
	''' <summary>
	''' Copies the screen into MovValeAbastecimentoRecebido before Incluir or Alterar. The
	''' issue-side fields come from the labels filled by AtualTelaEmitido, and the receipt fields
	''' come from the editable controls.
	''' </summary>
	Private Sub AtualizaTabela()
		
		MovValeAbastecimentoRecebido.Empresa = gEmpresa
		MovValeAbastecimentoRecebido.Data = Me.lblData.Text
		MovValeAbastecimentoRecebido.Periodo = Me.lblPeriodo.Text
		' The label holds text such as "3 - name"; only its first character is stored as the
		' movement type.
		MovValeAbastecimentoRecebido.TipoMovimento = Mid(Me.lblTipoMovimento.Text, 1, 1)
		MovValeAbastecimentoRecebido.Numero = Me.txtNumero.Text
		MovValeAbastecimentoRecebido.Valor = fValidaValor(Me.lblValor.Text)
		MovValeAbastecimentoRecebido.CodigoFuncionario = Me.lblCodigoFuncionario.Text
		
		MovValeAbastecimentoRecebido.DataRecebimento = Me.txtDataRecebimento.Text
		' Takes the ItemData of the selected period item, which PreencheCboPeriodo set equal to
		' the period number.
		MovValeAbastecimentoRecebido.PeriodoRecebimento = CStr(VB6.GetItemData(Me.cboPeriodoRecebimento, Me.cboPeriodoRecebimento.SelectedIndex))
		MovValeAbastecimentoRecebido.TipoMovimentoRecebimento = Me.cboTipoMovimento.SelectedValue
		' lNumeroMovimentoCaixa comes from the issued voucher (AtualTelaEmitido), and
		' lNumeroMovimentoCaixaRecebido from the cash entry just created by IncluiMovimentoCaixa,
		' so that call must come first.
		MovValeAbastecimentoRecebido.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
		MovValeAbastecimentoRecebido.NumeroMovimentoCaixaRecebido = lNumeroMovimentoCaixaRecebido
		
		MovValeAbastecimentoRecebido.NumeroIlha = Me.lblIlha.Text
		MovValeAbastecimentoRecebido.NumeroIlhaRecebimento = CShort(Val(Me.cboIlhaRecebimento.Text))
		
		' Falls back to document type 1 when the label's name is not found in the document-type
		' table.
		MovValeAbastecimentoRecebido.TipoDocumentoOrigem = 1
		If TipoDocumentoValeAbastecimento.LocalizarNome(lblDocumentoOrigem.Text) = True Then
			MovValeAbastecimentoRecebido.TipoDocumentoOrigem = TipoDocumentoValeAbastecimento.Codigo
		End If
		MovValeAbastecimentoRecebido.NumeroDocumentoOrigem = lblNumeroOrigem.Text
		MovValeAbastecimentoRecebido.ValorDocumentoOrigem = fValidaValor(lblValorOrigem.Text)
		MovValeAbastecimentoRecebido.NomeEmitenteOrigem = lblEmitenteOrigem.Text
		MovValeAbastecimentoRecebido.NomeMotoristaOrigem = lblMotorista.Text
		MovValeAbastecimentoRecebido.NominalA = lblNominal.Text
		MovValeAbastecimentoRecebido.VeiculoOrigem = lblVeiculo.Text
		' The plate is built as a fixed 7-character field: the Mid statement overwrites in place
		' without changing length. Letters "ABC" and number "1234" give "ABC1234"; a shorter part
		' leaves trailing spaces.
		MovValeAbastecimentoRecebido.PlacaOrigem = Space(7)
		Mid(MovValeAbastecimentoRecebido.PlacaOrigem, 1, 3) = lblPlacaLetra.Text
		Mid(MovValeAbastecimentoRecebido.PlacaOrigem, 4, 4) = lblPlacaNumero.Text
	End Sub
	
	''' <summary>
	''' Shows the current received record and caches its key and cash-entry numbers in the l*
	''' fields. It then disables frmDados2, so browsing is read-only until New or Alter enables it.
	''' </summary>
	Private Sub AtualizaTela()
		lDataRecebimento = MovValeAbastecimentoRecebido.DataRecebimento
		lPeriodoRecebimento = MovValeAbastecimentoRecebido.PeriodoRecebimento
		lIlhaRecebimento = MovValeAbastecimentoRecebido.NumeroIlhaRecebimento
		lValor = MovValeAbastecimentoRecebido.Valor
		lNumero = MovValeAbastecimentoRecebido.Numero
		lNumeroMovimentoCaixa = MovValeAbastecimentoRecebido.NumeroMovimentoCaixa
		lNumeroMovimentoCaixaRecebido = MovValeAbastecimentoRecebido.NumeroMovimentoCaixaRecebido
		
		Me.lblData.Text = VB6.Format(MovValeAbastecimentoRecebido.Data, "dd/mm/yyyy")
		Me.lblPeriodo.Text = CStr(MovValeAbastecimentoRecebido.Periodo)
		Me.lblTipoMovimento.Text = CStr(MovValeAbastecimentoRecebido.TipoMovimento)
		Me.lblIlha.Text = CStr(MovValeAbastecimentoRecebido.NumeroIlha)
		If TipoMovimento.LocalizarCodigo(MovValeAbastecimentoRecebido.TipoMovimento) = True Then
			Me.lblTipoMovimento.Text = CStr(MovValeAbastecimentoRecebido.TipoMovimento) & " - " & TipoMovimento.Nome
		End If
		
		Me.txtNumero.Text = FormatNumber(MovValeAbastecimentoRecebido.Numero, 0, -2, -2, -2)
		Me.lblValor.Text = FormatNumber(MovValeAbastecimentoRecebido.Valor, 2, -2, -2, -2)
		Me.lblCodigoFuncionario.Text = MovValeAbastecimentoRecebido.CodigoFuncionario
		' CShort on the stored employee code; the name label falls back to a placeholder when the
		' employee is not registered for this company.
		If Funcionario.LocalizarCodigo(gEmpresa, CShort(MovValeAbastecimentoRecebido.CodigoFuncionario)) = True Then
			Me.lblFuncionario.Text = Funcionario.Nome
		Else
			Me.lblFuncionario.Text = "** Não Cadastrado **"
		End If
		
		Me.lblDocumentoOrigem.Text = "** Documento não identificado **"
		If TipoDocumentoValeAbastecimento.LocalizarCodigo(MovValeAbastecimentoRecebido.TipoDocumentoOrigem) = True Then
			Me.lblDocumentoOrigem.Text = TipoDocumentoValeAbastecimento.Nome
		End If
		Me.lblNumeroOrigem.Text = MovValeAbastecimentoRecebido.NumeroDocumentoOrigem
		Me.lblValorOrigem.Text = FormatNumber(MovValeAbastecimentoRecebido.ValorDocumentoOrigem, 2, -2, -2, -2)
		Me.lblEmitenteOrigem.Text = MovValeAbastecimentoRecebido.NomeEmitenteOrigem
		Me.lblMotorista.Text = MovValeAbastecimentoRecebido.NomeMotoristaOrigem
		Me.lblNominal.Text = MovValeAbastecimentoRecebido.NominalA
		Me.lblVeiculo.Text = MovValeAbastecimentoRecebido.VeiculoOrigem
		Me.lblPlacaLetra.Text = Mid(MovValeAbastecimentoRecebido.PlacaOrigem, 1, 3)
		Me.lblPlacaNumero.Text = Mid(MovValeAbastecimentoRecebido.PlacaOrigem, 4, 4)
		
		Me.txtDataRecebimento.Text = fMascaraData(MovValeAbastecimentoRecebido.DataRecebimento)
		' Stored period 2 selects index 1. A value beyond the combo's item count makes the
		' SelectedIndex assignment throw ArgumentOutOfRangeException.
		Me.cboPeriodoRecebimento.SelectedIndex = MovValeAbastecimentoRecebido.PeriodoRecebimento - 1
		Me.cboTipoMovimento.SelectedValue = MovValeAbastecimentoRecebido.TipoMovimentoRecebimento
		Me.cboIlhaRecebimento.SelectedIndex = MovValeAbastecimentoRecebido.NumeroIlhaRecebimento - 1
		
		Me.frmDados2.Enabled = False
	End Sub
	
	''' <summary>
	''' Fills only the issue-side labels from the issued voucher found by txtNumero_Leave, leaving
	''' the receipt controls as the user set them. It also keeps the voucher's cash-entry number for
	''' AtualizaTabela.
	''' </summary>
	Private Sub AtualTelaEmitido()
		lNumeroMovimentoCaixa = MovValeAbastecimentoEmitido.NumeroMovimentoCaixa
		
		Me.lblData.Text = VB6.Format(MovValeAbastecimentoEmitido.Data, "dd/mm/yyyy")
		Me.lblPeriodo.Text = CStr(MovValeAbastecimentoEmitido.Periodo)
		Me.lblTipoMovimento.Text = CStr(MovValeAbastecimentoEmitido.TipoMovimento)
		If TipoMovimento.LocalizarCodigo(MovValeAbastecimentoEmitido.TipoMovimento) = True Then
			Me.lblTipoMovimento.Text = CStr(MovValeAbastecimentoEmitido.TipoMovimento) & " - " & TipoMovimento.Nome
		End If
		Me.lblIlha.Text = CStr(MovValeAbastecimentoEmitido.NumeroIlha)
		
		Me.txtNumero.Text = FormatNumber(MovValeAbastecimentoEmitido.Numero, 0, -2, -2, -2)
		Me.lblValor.Text = FormatNumber(MovValeAbastecimentoEmitido.Valor, 2, -2, -2, -2)
		Me.lblCodigoFuncionario.Text = MovValeAbastecimentoEmitido.CodigoFuncionario
		If Funcionario.LocalizarCodigo(gEmpresa, CShort(MovValeAbastecimentoEmitido.CodigoFuncionario)) = True Then
			Me.lblFuncionario.Text = Funcionario.Nome
		Else
			Me.lblFuncionario.Text = "** Não Cadastrado **"
		End If
		
		Me.lblDocumentoOrigem.Text = "** Documento não identificado **"
		If TipoDocumentoValeAbastecimento.LocalizarCodigo(MovValeAbastecimentoEmitido.TipoDocumentoOrigem) = True Then
			Me.lblDocumentoOrigem.Text = TipoDocumentoValeAbastecimento.Nome
		End If
		Me.lblNumeroOrigem.Text = MovValeAbastecimentoEmitido.NumeroDocumentoOrigem
		Me.lblValorOrigem.Text = FormatNumber(MovValeAbastecimentoEmitido.ValorDocumentoOrigem, 2, -2, -2, -2)
		Me.lblEmitenteOrigem.Text = MovValeAbastecimentoEmitido.NomeEmitenteOrigem
		Me.lblMotorista.Text = MovValeAbastecimentoEmitido.NomeMotoristaOrigem
		Me.lblNominal.Text = MovValeAbastecimentoEmitido.NominalA
		Me.lblVeiculo.Text = MovValeAbastecimentoEmitido.VeiculoOrigem
		Me.lblPlacaLetra.Text = Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 1, 3)
		Me.lblPlacaNumero.Text = Mid(MovValeAbastecimentoEmitido.PlacaOrigem, 4, 4)
	End Sub
	
	Private Sub DesativaBotoes()
		Me.cmd_novo.Enabled = False
		Me.cmd_alterar.Enabled = False
		Me.cmd_pesquisa.Enabled = False
		Me.cmd_excluir.Enabled = False
		Me.cmd_sair.Enabled = False
		Me.frm_move.Visible = False
		Me.cmd_ok.Visible = False
		Me.cmd_cancelar.Visible = False
	End Sub
	
	''' <summary>
	''' Looks up the receipt's cash entry by the cached date and entry number, saves its original
	''' entry stamps, and then deletes it. It must run before the cached key is overwritten with the
	''' new values, which is why cmd_ok_Click calls it first during an alteration.
	''' </summary>
	Private Function ExcluiMovimentoCaixa() As Boolean
		
		ExcluiMovimentoCaixa = False
		
		If MovCaixaPista.LocalizarCodigo(gEmpresa, lDataRecebimento, lNumeroMovimentoCaixaRecebido) = True Then
			lCxDataDigitacao = MovCaixaPista.DataDigitacao
			lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
		End If
		
		' The delete is attempted even when the lookup above found nothing; only the delete result
		' decides the return value.
		If MovCaixaPista.Excluir(gEmpresa, lDataRecebimento, lNumeroMovimentoCaixaRecebido) = True Then
			ExcluiMovimentoCaixa = True
		Else
			MsgBox("Não foi excluído o movimento do caixa!", 64, "Erro de Integridade.")
		End If
	End Function
	
	''' <summary>
	''' Runs on Closed: it writes the closing audit, finishes the cash-screen process, releases the
	''' data objects and clears gFormAberto.
	''' </summary>
	Private Sub Finaliza()
		Call GravaAuditoria(1, Me.Name, 11, "")
		Call FinalizaProcessoCaixa()
		
		Configuracao = Nothing
		Funcionario = Nothing
		MovValeAbastecimentoEmitido = Nothing
		MovValeAbastecimentoRecebido = Nothing
		TipoMovimento = Nothing
		
		gFormAberto = False
	End Sub
	
	''' <summary>
	''' Enters insert mode. txtNumero_Leave then searches issued vouchers, and cmd_ok_Click takes
	''' the insert branch.
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1
		
		DesativaBotoes()
		
		Me.cmd_novo.Enabled = False
		Me.cmd_ok.Visible = True
		Me.cmd_cancelar.Visible = True
		Me.txtNumero.Text = ""
	End Sub
	
	''' <summary>
	''' Creates the cash entry for the receipt from the screen controls and the integration record
	''' currently loaded. On success it stores the new entry number in
	''' lNumeroMovimentoCaixaRecebido.
	''' </summary>
	Function IncluiMovimentoCaixa() As Boolean
		
		Dim lHistorico As String
		
		IncluiMovimentoCaixa = False
		
		' Type 3, period 2 gives "TM:3 P:2 POR " followed by the employee label, cut to 50
		' characters for Complemento.
		lHistorico = "TM:" & Val(Me.cboTipoMovimento.SelectedValue) & " P:" & Val(Me.cboPeriodoRecebimento.Text) & " POR " & Me.lblFuncionario.Text
		
		MovCaixaPista.Empresa = gEmpresa
		MovCaixaPista.Data = Me.txtDataRecebimento.Text
		' NumeroMovimento is preset to 1 and read back after Incluir, and the value read back is
		' what gets linked to the receipt.
		MovCaixaPista.NumeroMovimento = 1
		MovCaixaPista.Valor = fValidaValor(Me.lblValor.Text)
		MovCaixaPista.NumeroDocumento = Me.txtNumero.Text
		MovCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
		MovCaixaPista.Complemento = Mid(lHistorico, 1, 50)
		MovCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
		MovCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
		
		MovCaixaPista.TipoMovimento = lCxTipoMovimentoCaixa
		MovCaixaPista.CodigoUsuario = lCxCodigoUsuario
		MovCaixaPista.Periodo = CShort(Val(Me.cboPeriodoRecebimento.Text))
		MovCaixaPista.NumeroIlha = CShort(Val(Me.cboIlhaRecebimento.Text))
		' Tag stored with the entry: "VLABR|@|" + movement type + "|@|" + voucher number + "|@|",
		' for example "VLABR|@|3|@|123|@|".
		MovCaixaPista.DadosInterno = "VLABR|@|" & Val(Me.cboTipoMovimento.SelectedValue) & "|@|" & Me.txtNumero.Text & "|@|"
		MovCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
		
		' Insert (and batch) stamps digitação with the current time. Alteration keeps the stamps
		' captured by ExcluiMovimentoCaixa and stamps alteração instead.
		If lOpcao <> 2 Then
			MovCaixaPista.DataDigitacao = Format(Now, "dd/MM/yyyy")
			MovCaixaPista.HoraDigitacao = Format(Now, "HH:mm:ss")
			MovCaixaPista.DataAlteracao = "00:00:00"
			MovCaixaPista.HoraAlteracao = "00:00:00"
		Else 
			MovCaixaPista.DataDigitacao = lCxDataDigitacao
			MovCaixaPista.HoraDigitacao = lCxHoraDigitacao
			MovCaixaPista.DataAlteracao = Format(Now, "dd/MM/yyyy")
			MovCaixaPista.HoraAlteracao = Format(Now, "HH:mm:ss")
		End If
		
		If MovCaixaPista.Incluir() = True Then
			lNumeroMovimentoCaixaRecebido = MovCaixaPista.NumeroMovimento
			IncluiMovimentoCaixa = True
		End If
	End Function
	
	''' <summary>
	''' Creates the issue-side cash entry, used only by the batch reprocessing. It takes the date
	''' and labels of the issued voucher but the period and island from the receipt combos, with
	''' movement type fixed at 2 and the logged user.
	''' </summary>
	Function IncluiMovimentoCaixaEmitido() As Boolean
		
		Dim lHistorico As String
		
		IncluiMovimentoCaixaEmitido = False
		
		' This reloads IntegracaoCaixa with the "EMITIDO" integration, so the accounts and history
		' used here differ from the receipt entry's. IntegracaoCaixa keeps this record afterwards
		' until it is reloaded.
		If IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-EMITIDO") = False Then
			MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		
		lHistorico = "TM:" & Val(Me.lblTipoMovimento.Text) & " P:" & Val(Me.lblPeriodo.Text) & " POR " & Me.lblFuncionario.Text
		
		MovCaixaPista.Empresa = gEmpresa
		MovCaixaPista.Data = Me.lblData.Text
		MovCaixaPista.NumeroMovimento = 1
		MovCaixaPista.Valor = fValidaValor(Me.lblValor.Text)
		MovCaixaPista.NumeroDocumento = Me.txtNumero.Text
		MovCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
		MovCaixaPista.Complemento = Mid(lHistorico, 1, 50)
		MovCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
		MovCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
		
		MovCaixaPista.TipoMovimento = 2
		MovCaixaPista.CodigoUsuario = gUsuario
		MovCaixaPista.Periodo = CShort(Val(Me.cboPeriodoRecebimento.Text))
		MovCaixaPista.NumeroIlha = CShort(Val(Me.cboIlhaRecebimento.Text))
		MovCaixaPista.DadosInterno = "VALE ABASTECIMENTO RECEBIDO|@|" & Me.txtNumero.Text & "|@|"
		MovCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
		
		If lOpcao <> 2 Then
			MovCaixaPista.DataDigitacao = Format(Now, "dd/MM/yyyy")
			MovCaixaPista.HoraDigitacao = Format(Now, "HH:mm:ss")
			MovCaixaPista.DataAlteracao = "00:00:00"
			MovCaixaPista.HoraAlteracao = "00:00:00"
		Else 
			MovCaixaPista.DataDigitacao = lCxDataDigitacao
			MovCaixaPista.HoraDigitacao = lCxHoraDigitacao
			MovCaixaPista.DataAlteracao = Format(Now, "dd/MM/yyyy")
			MovCaixaPista.HoraAlteracao = Format(Now, "HH:mm:ss")
		End If
		
		If MovCaixaPista.Incluir() = True Then
			lNumeroMovimentoCaixaEmitido = MovCaixaPista.NumeroMovimento
			IncluiMovimentoCaixaEmitido = True
		End If
	End Function
	
	''' <summary>
	''' Resets only the header and receipt controls; origin-document labels keep their previous text
	''' until AtualizaTela or AtualTelaEmitido refills them.
	''' </summary>
	Private Sub LimpaTela()
		Me.lblData.Text = "__/__/____"
		Me.lblPeriodo.Text = ""
		Me.lblTipoMovimento.Text = ""
		Me.lblIlha.Text = ""
		Me.txtNumero.Text = ""
		Me.lblValor.Text = ""
		Me.lblCodigoFuncionario.Text = ""
		Me.lblFuncionario.Text = ""
		Me.txtDataRecebimento.Text = ""
		Me.cboPeriodoRecebimento.SelectedIndex = -1
		Me.cboPeriodoRecebimento.Text = ""
		Me.cboTipoMovimento.SelectedIndex = -1
		Me.cboTipoMovimento.Text = ""
		Me.cboIlhaRecebimento.SelectedIndex = -1
		Me.cboIlhaRecebimento.Text = ""
	End Sub
	
	Private Sub PreencheCboIlha()
		Dim i As Integer
		
		Me.cboIlhaRecebimento.Items.Clear()
		
		' With no configuration for the company the island combo stays empty, and ValidaCampos
		' then cannot pass.
		If Configuracao.LocalizarCodigo(gEmpresa) = True Then
			For i = 1 To Configuracao.QuantidadeIlha
				Me.cboIlhaRecebimento.Items.Add(New VB6.ListBoxItem(CStr(i), (i)))
			Next 
		End If
	End Sub
	
	Private Sub PreencheCboPeriodo()
		Dim i As Integer
		' Four periods are offered when the company has no configuration.
		Dim lQuantidadePeriodos As Integer = 4
		
		If Configuracao.LocalizarCodigo(gEmpresa) = True Then
			lQuantidadePeriodos = Configuracao.QuantidadePeriodos
		End If
		
		Me.cboPeriodoRecebimento.Items.Clear()
		For i = 1 To lQuantidadePeriodos
			Me.cboPeriodoRecebimento.Items.Add(New VB6.ListBoxItem(CStr(i), (i)))
		Next 
	End Sub
	
	''' <summary>
	''' Batch reprocessing started by the hidden Ctrl+P key on the New button. It walks every
	''' received record from the first one, and those received on or after a fixed cutoff date get
	''' both a receipt and an issue cash entry. The record is then saved with the two entry numbers.
	''' AtualizaTela must run first because both Inclui functions read the screen controls.
	''' </summary>
	Private Sub ProcessaValeAbastecimentoRecebido()
		Dim lDataPeriodo As Date = "01/10/2004"
		
		If MovValeAbastecimentoRecebido.LocalizarPrimeiro() = True Then
			If MovValeAbastecimentoRecebido.DataRecebimento >= lDataPeriodo Then
				Call AtualizaTela()
				
				' Reloaded for each record because IncluiMovimentoCaixaEmitido leaves the
				' "EMITIDO" integration loaded.
				If IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-RECEBIDO") = False Then
					MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
				
				If IncluiMovimentoCaixa() = False Then
					MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
				Else
					If IncluiMovimentoCaixaEmitido() = False Then
						MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
					Else
						MovValeAbastecimentoRecebido.NumeroMovimentoCaixa = lNumeroMovimentoCaixaEmitido
						MovValeAbastecimentoRecebido.NumeroMovimentoCaixaRecebido = lNumeroMovimentoCaixaRecebido
						
						' Alterar is keyed by lNumero and lDataRecebimento, which AtualizaTela
						' just cached from this record.
						If MovValeAbastecimentoRecebido.Alterar(gEmpresa, lNumero, lDataRecebimento) = False Then
							MsgBox("Erro ao alterar vale troco recebido", 64, "Erro")
						End If
					End If
				End If
			End If
			
			' Same steps for every following record until LocalizarProximo returns False.
			While MovValeAbastecimentoRecebido.LocalizarProximo() = True
				If MovValeAbastecimentoRecebido.DataRecebimento >= lDataPeriodo Then
					Call AtualizaTela()
					
					If IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-RECEBIDO") = False Then
						MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
					End If
					
					If IncluiMovimentoCaixa() = False Then
						MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
					Else
						If IncluiMovimentoCaixaEmitido() = False Then
							MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
						Else
							MovValeAbastecimentoRecebido.NumeroMovimentoCaixa = lNumeroMovimentoCaixaEmitido
							MovValeAbastecimentoRecebido.NumeroMovimentoCaixaRecebido = lNumeroMovimentoCaixaRecebido
							
							If MovValeAbastecimentoRecebido.Alterar(gEmpresa, lNumero, lDataRecebimento) = False Then
								MsgBox("Erro ao alterar vale troco recebido", 64, "Erro")
							End If
						End If
					End If
				End If
			End While
		Else
			MsgBox("Não há registros nesta empresa.", 64, "Erro de Verificação!")
		End If
		
		' Reloads the received-side integration that IncluiMovimentoCaixaEmitido replaced.
		Call IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-RECEBIDO")
		
		MessageBox.Show("Processamento Concluído!")
	End Sub
	
	''' <summary>
	''' Checks the fields in order and stops at the first failure, showing a message and focusing
	''' that control. The receipt date must be a valid date on or after the issue date in lblData.
	''' If no issued voucher was loaded, lblData still holds "__/__/____", so CDate throws, the
	''' Catch shows the error and the result stays False.
	''' </summary>
	Function ValidaCampos() As Boolean
		ValidaCampos = False
		
		Try
			If IsDate(txtDataRecebimento.Text) = False Then
				MsgBox("Informe uma data de recebimento que seja válida.", 64, "Atenção!")
				txtDataRecebimento.Focus()
			ElseIf CDate(txtDataRecebimento.Text) < CDate(lblData.Text) Then 
				MsgBox("A data de recebimento deve ser maior ou igual a " & lblData.Text & ".", 64, "Atenção!")
				txtDataRecebimento.Focus()
			ElseIf cboPeriodoRecebimento.SelectedIndex = -1 Then 
				MsgBox("Selecione um período.", 64, "Atenção!")
				cboPeriodoRecebimento.Focus()
			ElseIf cboTipoMovimento.SelectedIndex = -1 Then 
				MsgBox("Selecione um tipo de movimento.", 64, "Atenção!")
				cboTipoMovimento.Focus()
			ElseIf cboIlhaRecebimento.SelectedIndex = -1 Then 
				MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboIlhaRecebimento.Focus()
			Else
				ValidaCampos = True
			End If
		Catch
			MessageBox.Show(ErrorToString(), "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Finally
		End Try
	End Function
	
	''' <summary>
	''' Enters alter mode. The Alter button stays visible but disabled while OK and Cancel are
	''' shown, and frmDados2 is enabled for editing.
	''' </summary>
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		Call GravaAuditoria(1, Me.Name, 3, "")
		
		lOpcao = 2
		
		DesativaBotoes()
		
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frmDados2.Enabled = True
		
		txtDataRecebimento.Focus()
	End Sub
	
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		Call GravaAuditoria(1, Me.Name, 13, "")
		
		If MovValeAbastecimentoRecebido.LocalizarAnterior() = True Then
			Call AtualizaTela()
		Else
			MsgBox("Início de Arquivo.", 64, "Atenção!")
			Me.cmd_proximo.Focus()
		End If
	End Sub
	
	''' <summary>
	''' In cash-screen mode cancelling closes the form. Otherwise the record cached in
	''' lNumero/lDataRecebimento is shown again, or the form falls back to New/Exit when it no
	''' longer exists.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		Call GravaAuditoria(1, Me.Name, 9, "")
		
		If lCxPeriodo > 0 Then
			Call cmd_sair_Click(cmd_sair, New System.EventArgs())
		Else
			Call LimpaTela()
			
			lOpcao = 0
			
			If MovValeAbastecimentoRecebido.LocalizarCodigo(gEmpresa, lNumero, lDataRecebimento) = True Then
				Call AtualizaTela()
				Call AtivaBotoes()
				cmd_alterar.Focus()
			Else
				Call DesativaBotoes()
				cmd_novo.Enabled = True
				cmd_sair.Enabled = True
				cmd_novo.Focus()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Deletes the shown receipt after a Yes/No question (292 is Yes/No with question icon and No
	''' as default). It deletes by the on-screen number and date, then deletes the cash entry by the
	''' cached lDataRecebimento and lNumeroMovimentoCaixaRecebido.
	''' </summary>
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
		Call GravaAuditoria(1, Me.Name, 4, "")
		
		If CInt(Me.txtNumero.Text) > 0 Then
			If MsgBox("Deseja excluir este registro?", 292, "Exclusão de Registro!") = MsgBoxResult.Yes Then
				Call GravaAuditoria(1, Me.Name, 10, "Dt:" & Me.txtDataRecebimento.Text & " Per:" & Val(Me.cboPeriodoRecebimento.Text) & " Ilha:" & Val(Me.cboIlhaRecebimento.Text) & " N.:" & Me.txtNumero.Text & " Vlr:" & Me.lblValor.Text)
				
				If MovValeAbastecimentoRecebido.Excluir(gEmpresa, CInt(Me.txtNumero.Text), CDate(Me.txtDataRecebimento.Text)) = True Then
					Call ExcluiMovimentoCaixa()
					Call LimpaTela()
					
					If MovValeAbastecimentoRecebido.LocalizarUltimo(gEmpresa) = True Then
						Call AtualizaTela()
					Else
						Call DesativaBotoes()
						cmd_novo.Enabled = True
						cmd_sair.Enabled = True
						cmd_novo.Focus()
					End If
				Else
					MsgBox("Não foi possivel excluir este registro!", 64, "Erro de Verificação!")
				End If
			End If
		End If
		
		' In cash-screen mode the form closes after a delete whatever the answer or result.
		If lCxPeriodo > 0 Then
			Call cmd_sair_Click(cmd_sair, New System.EventArgs())
		End If
	End Sub
	
	''' <summary>
	''' Starts a new receipt. In cash-screen mode the receipt date, period, island and type are
	''' prefilled from the caller's values, with value - 1 as the combo index.
	''' </summary>
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		Call GravaAuditoria(1, Me.Name, 2, "")
		
		Call LimpaTela()
		Call Inclui()
		
		Me.frmDados2.Enabled = True
		Me.txtNumero.Focus()
		
		If lCxPeriodo > 0 Then
			Me.txtDataRecebimento.Text = Format(lCxData, "dd/MM/yyyy")
			Me.cboPeriodoRecebimento.SelectedIndex = lCxPeriodo - 1
			Me.cboIlhaRecebimento.SelectedIndex = lCxIlha - 1
			Me.cboTipoMovimento.SelectedValue = lCxTipoMovimento
		End If
	End Sub
	
	Private Sub cmd_novo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmd_novo.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Character code 16 is what Ctrl+P produces in a KeyPress, and it starts the batch
		' reprocessing.
		If KeyAscii = 16 Then
			MsgBox("PROCESSAMENTO")
			Call ProcessaValeAbastecimentoRecebido()
		End If
	End Sub
	
	''' <summary>
	''' Saves the insert or alteration. AtivaBotoes runs first so the buttons return to browse mode
	''' even if saving fails. The Finally block then reloads the record by the cached key, or clears
	''' the screen when it is not found.
	''' </summary>
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		If ValidaCampos() = True Then
			Try 
				Call AtivaBotoes()
				
				If lOpcao = 1 Then
					Call GravaAuditoria(1, Me.Name, 10, "Dt:" & Me.txtDataRecebimento.Text & " Per:" & Val(Me.cboPeriodoRecebimento.Text) & " Ilha:" & Val(Me.cboIlhaRecebimento.Text) & " N.:" & Me.txtNumero.Text & " Vlr:" & Me.lblValor.Text)
					
					' The cash entry is created before AtualizaTabela so that its new number goes
					' into the receipt record. A failed cash entry only shows a message, and the
					' receipt is still saved.
					If IncluiMovimentoCaixa() = False Then
						MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
					End If
					
					Call AtualizaTabela()
					
					If MovValeAbastecimentoRecebido.Incluir() = True Then
						' The cached key moves to the new record only after a successful Incluir,
						' so the Finally block shows this record or, on failure, the previous one.
						lDataRecebimento = CDate(Me.txtDataRecebimento.Text)
						lPeriodoRecebimento = CShort(Val(Me.cboPeriodoRecebimento.Text))
						lIlhaRecebimento = CShort(Val(Me.cboIlhaRecebimento.Text))
						lValor = fValidaValor(Me.lblValor.Text)
						lNumero = CInt(Me.txtNumero.Text)
					Else
						MsgBox("Não foi possível incluir este registro!", 64, "Erro de Verificação!")
					End If
				ElseIf lOpcao = 2 Then 
					' Two audit lines record the old values (from the cache) and the new values
					' (from the screen).
					Call GravaAuditoria(1, Me.Name, 10, "De: Dt:" & lDataRecebimento & " Per:" & lPeriodoRecebimento & " Ilha:" & lIlhaRecebimento & " N.:" & lNumero & " Vlr:" & lValor)
					Call GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & Me.txtDataRecebimento.Text & " Per:" & Val(Me.cboPeriodoRecebimento.Text) & " Ilha:" & Val(Me.cboIlhaRecebimento.Text) & " N.:" & Me.txtNumero.Text & " Vlr:" & Me.lblValor.Text)
					
					' The old cash entry is replaced: delete it using the old key, which also
					' saves its stamps, then create a new one with lOpcao = 2 so those stamps are
					' kept.
					Call ExcluiMovimentoCaixa()
					
					If IncluiMovimentoCaixa() = False Then
						MsgBox("Não foi possível incluir este registro no Caixa!", 64, "Erro de Integridade.")
					End If
					
					Call AtualizaTabela()
					
					' Alterar must receive the old number and date, so the cache is refreshed only
					' after it succeeds.
					If MovValeAbastecimentoRecebido.Alterar(gEmpresa, lNumero, lDataRecebimento) = True Then
						lDataRecebimento = CDate(Me.txtDataRecebimento.Text)
						lPeriodoRecebimento = CShort(Val(Me.cboPeriodoRecebimento.Text))
						lIlhaRecebimento = CShort(Val(Me.cboIlhaRecebimento.Text))
						lValor = fValidaValor(Me.lblValor.Text)
						lNumero = CInt(Me.txtNumero.Text)
					Else
						MsgBox("Não foi possível alterar este registro!", 64, "Erro de Verificação!")
					End If
				End If
				
				lOpcao = 0
			Catch
				MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Finally
				If MovValeAbastecimentoRecebido.LocalizarCodigo(gEmpresa, lNumero, lDataRecebimento) = True Then
					Call AtualizaTela()
					
					' In cash-screen mode a successful save is followed at once by a new blank
					' entry.
					If lCxPeriodo > 0 Then
						Call cmd_novo_Click(cmd_novo, New System.EventArgs())
					End If
				Else
					Call LimpaTela()
				End If
				
				Me.cmd_novo.Focus()
			End Try
		End If
	End Sub
	
	''' <summary>
	''' The search dialog returns its selection in gString as date (field 1) and number (field 2);
	''' an empty gString means nothing was chosen.
	''' </summary>
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		Call GravaAuditoria(1, Me.Name, 5, "")
		
		Dim lCadastro As New consulta_vale_abastecimento_recebido
		lCadastro.ShowDialog()
		
		If Len(gString) > 0 Then
			lDataRecebimento = CDate(RetiraGString(1))
			lNumero = CInt(RetiraGString(2))
			
			If MovValeAbastecimentoRecebido.LocalizarCodigo(gEmpresa, lNumero, lDataRecebimento) = True Then
				Call AtualizaTela()
			End If
		End If
	End Sub
	
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		Call GravaAuditoria(1, Me.Name, 12, "")
		
		If MovValeAbastecimentoRecebido.LocalizarPrimeiro() = True Then
			Call AtualizaTela()
			cmd_proximo.Focus()
		Else
			MsgBox("Não há registro.", 64, "Erro de Verificação!")
		End If
	End Sub
	
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		Call GravaAuditoria(1, Me.Name, 14, "")
		
		If MovValeAbastecimentoRecebido.LocalizarProximo() = True Then
			Call AtualizaTela()
		Else
			MsgBox("Fim de Arquivo.", 64, "Atenção!")
			cmd_anterior.Focus()
		End If
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
	
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
		Call GravaAuditoria(1, Me.Name, 15, "")
		
		If MovValeAbastecimentoRecebido.LocalizarUltimo(gEmpresa) = True Then
			Call AtualizaTela()
			cmd_anterior.Focus()
		Else
			MsgBox("Não há registro.", 64, "Erro de Verificação!")
		End If
	End Sub
	
	Private Sub cboPeriodoRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoRecebimento.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Enter (13) moves focus to the next field, and setting KeyAscii to 0 marks the key
		' handled so the combo does not process it.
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
			cboIlhaRecebimento.Focus()
		End If
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub cboTipoMovimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoMovimento.Leave
		If Me.cboTipoMovimento.SelectedIndex <> -1 Then
		End If
	End Sub
	
	Private Sub cboIlhaRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIlhaRecebimento.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			cmd_ok.Focus()
		End If
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Enter goes to the receipt date, or straight to OK when the date is locked in cash-screen
	''' mode. ValidaInteiro receives every key, and a KeyAscii of 0 after it means the key is
	''' discarded.
	''' </summary>
	Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			
			If Me.txtDataRecebimento.Enabled = True Then
				Me.txtDataRecebimento.Focus()
			Else
				Me.cmd_ok.Focus()
			End If
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Enter
		Me.txtNumero.SelectAll()
	End Sub
	
	''' <summary>
	''' Only in insert mode, it finds the issued voucher with the typed number and loads its data.
	''' No match means either the number was never issued or its receipt is already recorded, and a
	''' message says which. With several matches the user confirms the one shown or picks another in
	''' the issued-voucher search.
	''' </summary>
	Private Sub txtNumero_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Leave
		
		If lOpcao = 1 And Me.txtNumero.Text.Trim <> "" Then
			Dim lConsultaCadastro As sgp_cadastro.consulta_vale_abastecimento_emitido
			' This local lNumero hides the class field of the same name, so choosing a voucher
			' here does not change the cached key.
			Dim lNumero As Integer
			Dim lData As Date
			Dim lQuantidadeRegistros As Integer
			Dim lStringBuilder As New System.Text.StringBuilder
			
			' Count of issued vouchers with this number for the company. The branches below then
			' read MovValeAbastecimentoEmitido's fields directly, using the record this call
			' leaves loaded.
			lQuantidadeRegistros = MovValeAbastecimentoEmitido.LocalizarCodigoExistente(gEmpresa, Integer.Parse(Me.txtNumero.Text))
			
			If lQuantidadeRegistros = 0 Then
				lQuantidadeRegistros = MovValeAbastecimentoRecebido.LocalizarCodigoExistente(gEmpresa, Integer.Parse(Me.txtNumero.Text))
				
				If lQuantidadeRegistros = 0 Then
					MsgBox("Não existe vale abastecimento emitido com este número!", 64, "Registro Inexistente!")
					Me.txtNumero.Focus()
				Else
					MsgBox("Vale abastecimento recebido já lançado!", 64, "Duplicidade de Registro!")
					Me.txtNumero.Focus()
				End If
			ElseIf lQuantidadeRegistros = 1 Then 
				Call AtualTelaEmitido()
				
				If Me.txtDataRecebimento.Enabled = True Then
					Me.txtDataRecebimento.Focus()
				Else
					Me.cmd_ok.Focus()
				End If
			ElseIf lQuantidadeRegistros > 1 Then 
				With lStringBuilder
					.Append("Existem ")
					.Append(FormatNumber(lQuantidadeRegistros, 0, -2, -2, -2))
					.Append(" vale-abastecimento emitidos com este número!")
					.Append(Chr(10))
					.Append("O mais recente deles é este:")
					.Append(Chr(10))
					.Append(Chr(10))
					.Append("Data: ")
					.Append(FormatDateTime(MovValeAbastecimentoEmitido.Data, DateFormat.ShortDate))
					.Append(Chr(10))
					.Append("Período: ")
					.Append(MovValeAbastecimentoEmitido.Periodo)
					.Append(Chr(10))
					.Append("Tipo de Movimento: ")
					.Append(MovValeAbastecimentoEmitido.TipoMovimento)
					.Append(Chr(10))
					.Append("Número do Documento: ")
					.Append(FormatNumber(MovValeAbastecimentoEmitido.Numero, 0, -2, -2, -2))
					.Append(Chr(10))
					.Append("Valor: ")
					.Append(FormatNumber(MovValeAbastecimentoEmitido.Valor, 2, -2, -2, -2))
					
					If Funcionario.LocalizarCodigo(gEmpresa, CShort(MovValeAbastecimentoEmitido.CodigoFuncionario)) = True Then
						.Append(Chr(10))
						.Append("Funcionário: ")
						.Append(Funcionario.Nome)
					End If
					
					.Append(Chr(10))
					.Append(Chr(10))
					.Append("Deseja lançar o recebimento deste vale-abastecimento?")
				End With
				
				If MsgBox(lStringBuilder.ToString(), 292, "Duplicidade de Registro!") = MsgBoxResult.Yes Then
					Call AtualTelaEmitido()
					
					Me.txtDataRecebimento.Focus()
				Else
					' Passes the number to the issued-voucher search as a "Numero" filter. The
					' dialog answers in gString with date and number, which is cleared after
					' reading.
					gString = "Numero|@|" & Me.txtNumero.Text & "|@|"
					
					lConsultaCadastro = New sgp_cadastro.consulta_vale_abastecimento_emitido
					lConsultaCadastro.ShowDialog()
					
					If Len(gString) > 0 Then
						lData = CDate(RetiraGString(1))
						lNumero = CInt(RetiraGString(2))
						
						gString = ""
						
						If MovValeAbastecimentoEmitido.LocalizarCodigo(gEmpresa, lNumero, lData) = True Then
							Call AtualTelaEmitido()
							Me.txtDataRecebimento.Focus()
						End If
					End If
				End If
				
				lStringBuilder = Nothing
			End If
		End If
	End Sub
	
	''' <summary>
	''' Removes the date mask for typing and selects the first four characters; Leave puts the mask
	''' back.
	''' </summary>
	Private Sub txtDataRecebimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Enter
		Me.txtDataRecebimento.Text = fDesmascaraData(Me.txtDataRecebimento.Text)
		Me.txtDataRecebimento.SelectionStart = 0
		Me.txtDataRecebimento.SelectionLength = 4
	End Sub
	
	''' <summary>
	''' Enter moves to the period combo; other keys go through ValidaInteiro and are discarded when
	''' it leaves KeyAscii at 0.
	''' </summary>
	Private Sub txtDataRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataRecebimento.KeyPress
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.cboPeriodoRecebimento.Focus()
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtDataRecebimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Leave
		Me.txtDataRecebimento.Text = fMascaraData(Me.txtDataRecebimento.Text)
	End Sub

	''' <summary>
	''' Passes form key presses to TeclaFuncao along with the OK and Exit buttons.
	''' </summary>
	Private Sub movimento_vale_abastecimento_emitido_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		TeclaFuncao(e, cmd_ok, cmd_sair)
	End Sub
End Class
